''' <summary>
''' One link branch of a page element, with what the link editor needs to open FormBranch.
''' </summary>
Public Class CLink
    Public m_netobject As Object
    Public m_propertygrid As PropertyGrid
    Private m_branch As CLMBranch
    Private m_objet As Object
    Private m_kernel As CLMKernel

    Public Property branch() As CLMBranch
        Get
            Return m_branch
        End Get
        Set(ByVal Value As CLMBranch)
            m_branch = Value
        End Set
    End Property

    Public Property Objet() As Object
        Get
            Return m_objet
        End Get
        Set(ByVal Value As Object)
            m_objet = Value
        End Set
    End Property

    Public Property Kernel() As CLMKernel
        Get
            Return m_kernel
        End Get
        Set(ByVal Value As CLMKernel)
            m_kernel = Value
        End Set
    End Property

    ' MAIL, TELEPHONE, ANCRE, SCRIPT ET GADGET NE S'OUVRENT PAS DANS UNE AUTRE FENETRE
    Public Function IsCanOpenInNewWindow(ByVal linkTo As String) As Boolean
        ' Nothing or "" gives False. The test is upper-cased, so "mailto:" and "Tel:" match too; a
        ' plain page name gives True.
        If linkTo Is Nothing OrElse linkTo = "" Then Return False
        Dim lt As String = UCase(linkTo)
        For Each prefix As String In New String() {"MAILTO", "TEL:", "#ANCHOR_", "JAVASCRIPT:", "GADGET"}
            If lt.StartsWith(prefix) Then Return False
        Next
        Return True
    End Function

    Public Overrides Function ToString() As String
        ' With no branch the link shows as an empty string, for example in the links drop-down.
        If m_branch Is Nothing Then Return ""
        Return m_branch.LinkTo
    End Function
End Class

Public Class CLinkCollection
    Inherits CollectionBase

    Public Sub Add(ByVal link As CLink)
        List.Add(link)
    End Sub

    ''' <summary>
    ''' The stored object is cast back to CLink; Add accepts only CLink.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CLink
        Get
            Return List.Item(index)
        End Get
        Set(ByVal Value As CLink)
            List.Item(index) = Value
        End Set
    End Property
End Class

Public Class CLinkCollectionConverter
    Inherits CollectionConverter

    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        If destinationType Is GetType(String) AndAlso TypeOf value Is CLinkCollection Then
            ' The grid shows the link count in parentheses, for example "(3)" for three links.
            Return "(" & CType(value, CLinkCollection).Count & ")"
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function
End Class

''' <summary>
''' Opens FormBranch on a copy of the link's branch; on OK the copy goes back into the link of
''' every selected object, after the kernel's undo snapshot.
''' </summary>
Public Class CLinkEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim links As New ArrayList
        ' With several objects selected, the Link of each one that has a link is taken; each item
        ' is assumed to be a ClassBasePropertiesObject. A single selection uses the value itself.
        If TypeOf context.Instance Is Array Then
            For Each o As Object In CType(context.Instance, Array)
                If Not CType(o, ClassBasePropertiesObject).Link Is Nothing Then links.Add(CType(o, ClassBasePropertiesObject).Link)
            Next
        ElseIf Not value Is Nothing Then
            links.Add(value)
        End If
        ' The value is returned unchanged; edits land in the branches themselves.
        If links.Count > 0 Then EditLinks(links)
        Return value
    End Function

    Public Shared Function EditLinks(ByVal links As ArrayList) As Boolean
        ' The first link supplies the starting branch, the kernel and the language. The dialog
        ' edits a copy, so cancelling leaves every branch untouched.
        Dim link As CLink = links(0)
        Dim destination As CLMBranch = New CLMBranchClass
        Dim LangExp As String = ""
        link.branch.CopyTo(destination)
        link.Kernel.GetAppliactionLanguage(LangExp)
        Dim frmBr As New FormBranch(LangExp, link.Kernel)
        frmBr.SetKernelBranch(link.Kernel, destination)
        Dim ok As Boolean = (frmBr.ShowDialog = DialogResult.OK)
        If ok Then
            ' A target that cannot open in a new window has the new-window flag cleared before it
            ' is copied anywhere.
            If Not link.IsCanOpenInNewWindow(destination.LinkTo) Then
                destination.BrowserOpenInNewWindow = False
            End If
            For Each l As CLink In links
                ' The undo snapshot of each object is pushed before its branch is overwritten;
                ' every link receives the same edited copy.
                l.Kernel.PushUndoModifyObject(l.Objet, True)
                destination.CopyTo(l.branch)
            Next
        End If
        ' The form is disposed on both OK and cancel; the result tells whether OK was pressed.
        frmBr.Dispose()
        Return ok
    End Function
End Class

''' <summary>
''' Drop-down list of the element's links; the chosen one is edited as by CLinkEditor.
''' </summary>
Public Class CLinksEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim coll As CLinkCollection = value
        ' Without a collection, or with an empty one, no drop-down is shown.
        If coll Is Nothing OrElse coll.Count = 0 Then Return value
        Dim edSvc As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        Dim lb As New ListBox
        Dim i As Integer
        For i = 0 To coll.Count - 1
            ' Rows are numbered from 1, for example "2: " followed by the second link's target.
            lb.Items.Add((i + 1) & ": " & coll(i).ToString())
        Next
        ' The list is one row taller than the number of links.
        lb.Height = lb.ItemHeight * (coll.Count + 1)
        AddHandler lb.Click, Sub() edSvc.CloseDropDown()
        edSvc.DropDownControl(lb)
        ' Only the chosen link is edited, through the same path as CLinkEditor.
        If lb.SelectedIndex >= 0 Then
            Dim links As New ArrayList
            links.Add(coll(lb.SelectedIndex))
            CLinkEditor.EditLinks(links)
        End If
        lb.Dispose()
        Return value
    End Function
End Class
