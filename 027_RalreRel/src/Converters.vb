''' <summary>
''' Yes/No texts of RalreRel.strings for a Boolean.
''' </summary>
Public Class TrueFalseConverter
    Inherits BooleanConverter

    ''' <summary>
    ''' Texts come from the "RalreRel.strings" resources of this assembly, looked up for the current
    ''' UI culture at each call.
    ''' </summary>
    Private m_ResMan As New ResourceManager("RalreRel.strings", GetType(TrueFalseConverter).Assembly)

    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        If destinationType Is GetType(String) AndAlso TypeOf value Is Boolean Then
            ' True shows the RES_YES text, False the RES_NO text.
            If CBool(value) Then Return m_ResMan.GetString("RES_YES")
            Return m_ResMan.GetString("RES_NO")
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function

    Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
        If TypeOf value Is String Then
            ' Only an exact match of one of the two texts converts here; any other string goes to
            ' BooleanConverter, which accepts "True" and "False".
            If value = m_ResMan.GetString("RES_YES") Then Return True
            If value = m_ResMan.GetString("RES_NO") Then Return False
        End If
        Return MyBase.ConvertFrom(context, culture, value)
    End Function
End Class

''' <summary>
''' Base of the choice lists: only the strings the element's property object offers.
''' </summary>
Public MustInherit Class CBaseChoice
    Inherits StringConverter

    Protected MustOverride Function GetChoices(ByVal props As ClassBasePropertiesObject) As String()

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Exclusive standard values give the grid a drop-down from which only the listed strings can
    ''' be picked.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim props As ClassBasePropertiesObject
        ' With several elements selected the grid passes an array of instances, and the choices
        ' come from the first one only; e.g. three selected elements offer the list of the first.
        If TypeOf context.Instance Is Array Then
            props = CType(context.Instance, Array).GetValue(0)
        Else
            props = context.Instance
        End If
        Return New StandardValuesCollection(GetChoices(props))
    End Function
End Class

''' <summary>
''' FloatingChoice, ClearChoice and EffectList differ only in which string array of the properties
''' object they offer.
''' </summary>
Public Class FloatingChoice
    Inherits CBaseChoice
    Protected Overrides Function GetChoices(ByVal props As ClassBasePropertiesObject) As String()
        Return props.m_ResFloating
    End Function
End Class

Public Class ClearChoice
    Inherits CBaseChoice
    Protected Overrides Function GetChoices(ByVal props As ClassBasePropertiesObject) As String()
        Return props.m_ResClear
    End Function
End Class

Public Class EffectList
    Inherits CBaseChoice
    Protected Overrides Function GetChoices(ByVal props As ClassBasePropertiesObject) As String()
        Return props.m_ListEffects
    End Function
End Class

''' <summary>
''' No list and no typing: the value changes only through the property's editor.
''' </summary>
Public Class StringComboNoEditableConverter
    Inherits StringConverter

    ''' <summary>
    ''' Subclasses inherit this pair, so their values too change only through the property's editor.
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return False
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
End Class

''' <summary>
''' Shows only the file name of a path; not editable as text.
''' </summary>
Public Class FilenameNoEditableConverter
    Inherits StringComboNoEditableConverter

    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        If destinationType Is GetType(String) AndAlso TypeOf value Is String Then
            ' Backslashes become the platform separator before GetFileName, so a path such as
            ' "img\photos\a.png" shows "a.png" on any platform; on Windows the replace changes
            ' nothing.
            Return IO.Path.GetFileName(CStr(value).Replace("\", IO.Path.DirectorySeparatorChar))
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function
End Class

''' <summary>
''' Label position code 0-8 (top-left to bottom-right, row by row) shown as its text.
''' </summary>
Public Class CPositionConverter
    Inherits Int32Converter

    ''' <summary>
    ''' Same resource set as TrueFalseConverter, looked up per call.
    ''' </summary>
    Private m_ResMan As New ResourceManager("RalreRel.strings", GetType(CPositionConverter).Assembly)

    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        ' Only integers 0 to 8 get a text, from RES_POSITION_0 to RES_POSITION_8; e.g. 4 reads
        ' RES_POSITION_4, while 9 or -1 fall to Int32Converter and show as plain digits.
        If destinationType Is GetType(String) AndAlso TypeOf value Is Integer AndAlso CInt(value) >= 0 AndAlso CInt(value) <= 8 Then
            Return m_ResMan.GetString("RES_POSITION_" & CInt(value))
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function

    Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
        If TypeOf value Is String Then
            Dim i As Integer
            ' Tries the nine texts in order and returns the first match, so a string equal to two
            ' texts gives the lower code; unmatched strings go to Int32Converter, which parses
            ' digits.
            For i = 0 To 8
                If value = m_ResMan.GetString("RES_POSITION_" & i) Then Return i
            Next
        End If
        Return MyBase.ConvertFrom(context, culture, value)
    End Function
End Class

''' <summary>
''' A font string of CLogFont ("height weight italic underline face") shown as face, size and style.
''' </summary>
Public Class CFontDisplayConverter
    Inherits StringComboNoEditableConverter

    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        ' Needs at least five space-separated parts; a shorter string falls through and shows as
        ' it is.
        If destinationType Is GetType(String) AndAlso TypeOf value Is String AndAlso CStr(value).Split(" "c).Length >= 5 Then
            ' These defaults are replaced by the values parsed from the string.
            Dim lf As New LMUtilRes9.CLogFont("Arial", -11, 400)
            lf.fontStr = value
            Dim style As FontStyle = FontStyle.Regular
            ' A weight of 700 or more counts as bold, the same rule the font dialog's Bold box
            ' uses.
            If lf.lfWeight >= 700 Then style = style Or FontStyle.Bold
            If lf.lfItalic <> 0 Then style = style Or FontStyle.Italic
            If lf.lfUnderline <> 0 Then style = style Or FontStyle.Underline
            ' "~" stands for a space in face names and the height is stored negative; e.g. face
            ' "Times~New~Roman", height -13, weight 700 and italic shows "Times New Roman, 13 px,
            ' Bold, Italic".
            Return lf.lfFaceName.Replace("~", " ") & ", " & Math.Abs(lf.lfHeight) & " px, " & style.ToString()
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function
End Class
