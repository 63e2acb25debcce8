' A Windows Forms user control that edits a social-bookmark object's display mode, start and end
' body colours, border colour and width, gradient style, orientation and active services. Settings
' are held in the string array displayBox and in socorder, an ordered list of two-letter service
' codes. getSocialObjects copies them in from the OBJSocial in m_social, and setSocialObjects
' copies them back and calls its Calcul. The constructor must run first to get the kernel and set
' up the colour pickers, then Init loads the values once. After that, each control's change
' handler records an undo step, pushes all settings back and reports a size change.
Imports RalreRel
Imports LMHypKernelWrp9

Public Class TabSocial
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Service codes in the order they were switched on; new codes are appended, so the list order
    ''' follows the order of activation.
    ''' </summary>
    Public socorder As New ArrayList
    Public displayBox() As String
    Public isSolo As Boolean
    Public socialObject As ArrayList
    Public orientation As Boolean
    Dim actirads As ArrayList
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_social As OBJSocial
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Reads the "LMSocial.strings" resources from the assembly that holds this control's type.
    ''' </summary>
    Dim ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMSocial.strings", System.Reflection.Assembly.GetAssembly(Me.GetType))
    Public lang, slang As String

#Region "Initialisation"
    ''' <summary>
    ''' Initialise the class with a reference to the two objects with 
    ''' which it is dealing and set arrays to useful values.
    ''' </summary>
    ''' <param name="objmanage">Our Form Wrapper</param>
    ''' <param name="obj">Our Item's Wrapper</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal objmanage As OBJSocial, ByVal obj As LMHypKernelWrp9.CLMObject)
        MyBase.New()

        m_social = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)
        Dim result() As String
        Dim lingua As String
        m_kernel.GetAppliactionLanguage(lingua)
        ' The language code needs a hyphen; for example "fr-FR" gives lang "fr" and slang "FR".
        result = lingua.Split("-"c)
        lang = result(0)
        slang = result(1)


        socorder = New ArrayList()
        ' This call is required by the designer.
        InitializeComponent()
        isSolo = False
        socialObject = New ArrayList
        displayBox = {"", "", "", ""}
        orientation = True

        ' The colour pickers get the kernel here, before getSocialObjects or setSocialObjects
        ' reads or writes their Couleur.
        borderccbo.Init(m_kernel)
        Bodystartuclibcol.Init(m_kernel)
        BodyEnduclibcol.Init(m_kernel)
        gradientStylecbo.SelectedIndex = 0
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)


        actirads = New ArrayList

    End Sub
#End Region

    ''' <summary>
    ''' Stays False until Init has loaded the stored values, so every change handler ignores events
    ''' raised while the controls are being filled.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Runs only once per instance; later calls return at once, so stored values are never reloaded
    ''' over the user's edits.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone Then Exit Sub
        fillSocialBox()
        ' Runs before m_blnInitDone becomes True, so the checkbox and list changes it makes call
        ' neither UpdateObject nor the confirmation dialogs.
        getSocialObjects()
        
        m_blnInitDone = True
    End Sub
#Region "Social Box Functions"

    ''' <summary>
    ''' Items are added in this order, so index 0 is "Slide", the index validateAddGroup selects.
    ''' </summary>
    Private Sub fillSocialBox()
        displaycbo.Items.Add("Slide")
        displaycbo.Items.Add("Static")
        displaycbo.SelectedIndex = 0
    End Sub

    Public Sub setSocialObjects()
        ' Slot layout used throughout: 0 display mode, 1 start colour, 2 border colour, 3 border
        ' width, 4 end colour, 5 gradient style index, each stored as a string.
        displayBox(0) = False
        displayBox(1) = Bodystartuclibcol.Couleur
        displayBox(2) = borderccbo.Couleur
        displayBox(3) = borderwidthnud.Value
        displayBox(4) = BodyEnduclibcol.Couleur
        displayBox(5) = gradientStylecbo.SelectedIndex
        ' Orientation goes straight to m_social, True meaning vertical.
        m_social.m_orientation = verticalRad.Checked


        m_social.m_displayBox = CType(displayBox.Clone(), String())
        ' m_social is given copies, so later Add and Remove calls on socorder do not change
        ' m_social's list until the next call here.
        m_social.m_socorder = New ArrayList(socorder)

        ' Calcul runs only after both m_displayBox and m_socorder have been replaced, so it sees
        ' the complete new state.
        m_social.Calcul()

    End Sub


    Public Sub getSocialObjects()

        ' Cloning means later writes to displayBox leave m_social's array alone until
        ' setSocialObjects runs.
        displayBox = CType(m_social.m_displayBox.Clone(), String())


        ' Selection is by item text, so the stored string must match "Slide" or "Static" exactly
        ' to select anything.
        displaycbo.SelectedItem = displayBox(0)


        Bodystartuclibcol.Couleur = displayBox(1)
        borderccbo.Couleur = displayBox(2)
        ' VB converts the stored string to the Decimal the numeric control needs.
        borderwidthnud.Value = displayBox(3)
        BodyEnduclibcol.Couleur = displayBox(4)
        gradientStylecbo.SelectedIndex = displayBox(5)
        ' This copies m_social's list rather than sharing it.
        socorder = New ArrayList(m_social.m_socorder)


        verticalRad.Checked = m_social.m_orientation
        ' Set explicitly so the horizontal button always shows the inverse of the vertical one.
        HorizontalRad.Checked = Not (verticalRad.Checked)


        ' Each code is tested by substring and the first matching branch wins. Boxes are only ever
        ' checked here; a box whose code is absent from the list keeps its current state.
        For i = 0 To socorder.Count - 1
            If socorder(i).Contains("fb") Then
                faceActiveChk.Checked = True
            ElseIf socorder(i).Contains("tw") Then
                twitActiveChk.Checked = True
            ElseIf socorder(i).Contains("li") Then
                linkActiveChk.Checked = True
            ElseIf socorder(i).Contains("de") Then
                deliActiveChk.Checked = True
            ElseIf socorder(i).Contains("di") Then
                diggActiveChk.Checked = True
            ElseIf socorder(i).Contains("re") Then
                reddActiveChk.Checked = True
            ElseIf socorder(i).Contains("tu") Then
                tumbActiveChk.Checked = True
            ElseIf socorder(i).Contains("go") Then
                googActiveChk.Checked = True
            ElseIf socorder(i).Contains("st") Then
                stumActiveChk.Checked = True
            End If

        Next
    End Sub

#End Region

#Region "Validation"
    ''' <summary>
    ''' Unchecks loner and checks every other radio button held in actirads; with an empty actirads
    ''' nothing changes.
    ''' </summary>
    Public Sub makeStandalone(ByRef loner As RadioButton)
        For i = 0 To actirads.Count - 1
            If loner.Equals(TryCast(actirads(i), RadioButton)) Then
                loner.Checked = False
            Else
                TryCast(actirads(i), RadioButton).Checked = True
            End If

        Next

    End Sub
    ''' <summary>
    ''' When isSolo is True the user is asked: Yes resets the display list to index 0 and allows the
    ''' add, No refuses it. When isSolo is False the add is allowed without a prompt.
    ''' </summary>
    Private Function validateAddGroup() As Boolean
        If isSolo = True Then
            If MessageBox.Show("This will activate grouping and remove any Standalone bookmark made .", "Are you Sure?", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ' Changing the index raises displaycbo_SelectedIndexChanged, which calls
                ' UpdateObject before the checkbox handler does.
                displaycbo.SelectedIndex = 0

                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Asks for confirmation; only on Yes is makeStandalone applied to radio.
    ''' </summary>
    Private Function validateAddStandalone(ByRef radio As RadioButton) As Boolean

        If MessageBox.Show("This will activate Standalone bookmarks, which cannot be paired .", "Are you Sure?", MessageBoxButtons.YesNo) = DialogResult.Yes Then

            makeStandalone(radio)
            Return True
        Else
            Return False
        End If

    End Function
#End Region

#Region "OnChange"
    ''' <summary>
    ''' The undo step is pushed before setSocialObjects so the state before the change is recorded,
    ''' and the size change is reported after Calcul has run.
    ''' </summary>
    Public Sub UpdateObject()


        m_kernel.PushUndoModifyObject(m_objwrp, False)


        setSocialObjects()
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
    End Sub

    ''' <summary>
    ''' Selecting "Slide" or "Static" stores the item in slot 0 and pushes all settings to the
    ''' object.
    ''' </summary>
    Private Sub displaycbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles displaycbo.SelectedIndexChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        displayBox(0) = displaycbo.SelectedItem

        If m_blnInitDone = False Then
            Exit Sub
        End If
        UpdateObject()

    End Sub

    ''' <summary>
    ''' The new width is stored in slot 3 before the object is updated.
    ''' </summary>
    Private Sub borderwidthnud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles borderwidthnud.ValueChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        displayBox(3) = borderwidthnud.Value

        If m_blnInitDone = False Then
            Exit Sub
        End If
        UpdateObject()


    End Sub
    ''' <summary>
    ''' Handles the start colour picker, slot 1.
    ''' </summary>
    Private Sub bgccbo_SettingChanged() Handles Bodystartuclibcol.SettingChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        displayBox(1) = Bodystartuclibcol.Couleur
        If m_blnInitDone = False Then
            Exit Sub
        End If
        UpdateObject()

    End Sub
    ''' <summary>
    ''' Handles the border colour picker, slot 2.
    ''' </summary>
    Private Sub borderccbo_SettingChanged() Handles borderccbo.SettingChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        displayBox(2) = borderccbo.Couleur

        If m_blnInitDone = False Then
            Exit Sub
        End If
        UpdateObject()

    End Sub
#Region "checks"
    ''' <summary>
    ''' Unchecking removes "di"; removing a code that is absent does nothing. Checking adds it only
    ''' when validateAddGroup allows and it is not already listed, so the list never holds
    ''' duplicates. UpdateObject runs in every case.
    ''' </summary>
    Private Sub diggActiveChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles diggActiveChk.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        If diggActiveChk.Checked = False Then

            socorder.Remove("di")


        Else

            If validateAddGroup() Then
                If socorder.Contains("di") = False Then
                    socorder.Add("di")
                End If
            End If

        End If

        UpdateObject()

    End Sub

    ''' <summary>
    ''' Same add and remove rules as the other service boxes, for code "li".
    ''' </summary>
    Private Sub linkActiveChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkActiveChk.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        If linkActiveChk.Checked = False Then
            socorder.Remove("li")
        Else
            If validateAddGroup() Then
                If socorder.Contains("li") = False Then
                    socorder.Add("li")
                End If
            End If
        End If
        UpdateObject()
    End Sub

    ''' <summary>
    ''' Same rules, for code "tu".
    ''' </summary>
    Private Sub tumbActiveChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tumbActiveChk.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        If tumbActiveChk.Checked = False Then
            socorder.Remove("tu")
        Else
            If validateAddGroup() Then
                If socorder.Contains("tu") = False Then
                    socorder.Add("tu")
                End If
            End If
        End If
        UpdateObject()
    End Sub
    ''' <summary>
    ''' Same rules, for code "st".
    ''' </summary>
    Private Sub stumActiveChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stumActiveChk.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        If stumActiveChk.Checked = False Then
            socorder.Remove("st")
        Else
            If validateAddGroup() Then
                If socorder.Contains("st") = False Then
                    socorder.Add("st")
                End If
            End If
        End If
        UpdateObject()
    End Sub
    ''' <summary>
    ''' Same rules, for code "re".
    ''' </summary>
    Private Sub reddActiveChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reddActiveChk.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        If reddActiveChk.Checked = False Then
            socorder.Remove("re")
        Else
            If validateAddGroup() Then
                If socorder.Contains("re") = False Then
                    socorder.Add("re")
                End If
            End If
        End If
        UpdateObject()
    End Sub

    ''' <summary>
    ''' Same rules, for code "de".
    ''' </summary>
    Private Sub deliActiveChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deliActiveChk.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        If deliActiveChk.Checked = False Then
            socorder.Remove("de")
        Else
            If validateAddGroup() Then
                If socorder.Contains("de") = False Then
                    socorder.Add("de")
                End If
            End If
        End If
        UpdateObject()
    End Sub
    ''' <summary>
    ''' Same rules, for code "go".
    ''' </summary>
    Private Sub googActiveChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles googActiveChk.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        If googActiveChk.Checked = False Then
            socorder.Remove("go")
        Else
            If validateAddGroup() Then
                If socorder.Contains("go") = False Then
                    socorder.Add("go")
                End If
            End If
        End If
        UpdateObject()
    End Sub
    ''' <summary>
    ''' Same rules, for code "tw".
    ''' </summary>
    Private Sub twitActiveChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles twitActiveChk.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        If twitActiveChk.Checked = False Then
            socorder.Remove("tw")
        Else
            If validateAddGroup() Then
                If socorder.Contains("tw") = False Then
                    socorder.Add("tw")
                End If
            End If
        End If
        UpdateObject()
    End Sub
    ''' <summary>
    ''' Same rules, for code "fb". Because new codes are appended, checking this box after others
    ''' places "fb" last in socorder.
    ''' </summary>
    Private Sub faceActiveChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles faceActiveChk.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        If faceActiveChk.Checked = False Then
            socorder.Remove("fb")
        Else
            If validateAddGroup() Then
                If socorder.Contains("fb") = False Then
                    socorder.Add("fb")
                End If
            End If
        End If
        UpdateObject()
    End Sub
#End Region
    ''' <summary>
    ''' Unchecking the vertical button also raises this event, so switching to horizontal still
    ''' updates the object; setSocialObjects reads verticalRad directly.
    ''' </summary>
    Private Sub verticalRad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles verticalRad.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        orientation = verticalRad.Checked
        UpdateObject()

    End Sub

    ''' <summary>
    ''' No slot is written here because setSocialObjects reads SelectedIndex itself into slot 5.
    ''' </summary>
    Private Sub gradientStylecbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gradientStylecbo.SelectedIndexChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        UpdateObject()
    End Sub


    ''' <summary>
    ''' No slot is written here because setSocialObjects reads the end colour itself into slot 4.
    ''' </summary>
    Private Sub BodyEnduclibcol_SettingChanged() Handles BodyEnduclibcol.SettingChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        UpdateObject()

    End Sub

#End Region

End Class
