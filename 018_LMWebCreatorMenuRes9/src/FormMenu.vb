''' <summary>
''' Modal editor for one menu object on a page held by a kernel. The constructor sets the thread
''' culture, gets the kernel from the menu and initializes the controls. The first Load or Activated
''' pass copies every menu property into the controls through SetMenu. From then on each radio,
''' check box and text box handler writes its value straight back into m_menu, so the menu is
''' changed live rather than on OK, and CheckControlStates recomputes which controls are enabled
''' after each change. ButOk_Click only validates sizes, the template filename and images before
''' setting DialogResult; the item and template dialogs replace or reload the menu's contents and
''' then refresh the form.
''' </summary>
Public Class FormMenu
	Inherits System.Windows.Forms.Form

    Private Const TS_ENGRAVED As Integer = 0
    Private Const TS_NONE As Integer = 1
    Private Const TS_EMBOSSED As Integer = 2

    ''' <summary>
    ''' Set once OnActivated has filled the controls, so later activations skip the fill and don't
    ''' overwrite the user's edits with the menu's values.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    ''' <summary>
    ''' Looks up the "LMWebCreatorMenuRes9.strings" resources in this assembly; each GetString uses
    ''' the thread's current UI culture, which the constructor sets.
    ''' </summary>
    Private ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMWebCreatorMenuRes9.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' Caption taken from the designer after InitializeComponent; SetTitle appends the object name
    ''' in parentheses to it.
    ''' </summary>
    Private m_title As String

    Dim OpenFile As RalreRel.ClassOpenFile = New RalreRel.ClassOpenFile
    Dim KernelUtil As RalreRel.Util = New RalreRel.Util

    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_menu As LMHypMenuWRP9.CLMMenu
    Private m_itemsToFlush As New Collection
    Private m_skipWarning As Boolean = False

    Public Sub New(ByRef menu As LMHypMenuWRP9.CLMMenu, ByVal lang As String)

        Dim langCode As String
        ' The culture is set before InitializeComponent and before any ResMan lookup, so those use
        ' the requested language.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(lang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)

        InitializeComponent()

        ' set the title of the window
        m_title = Me.Text

        ' The kernel is handed back through the argument and shared with OpenFile. Later checks
        ' such as name uniqueness and TemplateUsedOnPage go through it.
        menu.GetKernel(m_kernel)
        OpenFile.m_kernel = m_kernel
        m_menu = menu


        langCode = lang
        ' lang must contain a hyphen, because index 1 is read unconditionally; for example "fr-FR"
        ' gives lang "fr" and slang "FR".
        Dim darrLangs() As String = langCode.Split(New [Char]() {"-"c})
        Me.lang = darrLangs(0)
        slang = darrLangs(1)

        ' initializes the components
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)


    End Sub


    ''' <summary>
    ''' Language and sub-language parts filled by the constructor and passed on to
    ''' UcItemProps1.Init.
    ''' </summary>
    Public lang, slang As String

    ''' <summary>
    ''' Copies every menu property into the controls. Setting Checked or Text raises the matching
    ''' CheckedChanged or TextChanged handlers, which write the same values back into m_menu. A
    ''' radio raises its event only when its state actually changes.
    ''' </summary>
    Private Sub SetMenu(ByRef menu As LMHypMenuWRP9.CLMMenu)

        m_menu = menu

        ' build tree
        UcItems1.Init(menu)

        ' menu name
        txtName.Text = m_menu.ObjectName

        ' pos
        txtPosX.Text = m_menu.x
        txtPosY.Text = m_menu.y


        ' orientation
        If m_menu.Orientation = LMHypMenuWRP9.MenuOrientation.MenuOrientationHorizontal Then
            radHorz.Checked = True
        Else
            radVert.Checked = True
        End If


        ' style
        If m_menu.Style = LMHypMenuWRP9.MenuStyle.MenuStyle2D Then 'regular text
            rad2D.Checked = True
        Else ' image
            radImage.Checked = True
        End If

        ' Tab 2
        Dim iCount As Integer
        Dim propsNormal, propsMouseOver As LMHypMenuWRP9.CLMMenuProps

        ' The item count read here is not used further in this method.
        m_menu.GetMenuItemsCount(iCount)

        m_menu.GetPropsNormal(propsNormal)
        m_menu.GetPropsMouseOver(propsMouseOver)
        ' The normal and mouse-over property sets are edited by the item-properties control, which
        ' also gets the kernel and language.
        UcItemProps1.Init(m_menu, propsNormal, propsMouseOver, m_kernel, lang, slang, False)

        ' Thickness is loaded only for the simple and shadow frames. For TFSNone the thickness box
        ' keeps whatever radNone_CheckedChanged put there.
        Select Case m_menu.frameStyle
            Case LMHypMenuWRP9.TextFrameStyle.TFSNone
                radNone.Checked = True

            Case LMHypMenuWRP9.TextFrameStyle.TFSSimple
                radSimple.Checked = True

                txtFrameThickness.Text = m_menu.frameWidth
                UpdatePreview()

            Case LMHypMenuWRP9.TextFrameStyle.tfsShadow
                rad3D.Checked = True

                txtFrameThickness.Text = m_menu.frameWidth
                UpdatePreview()

        End Select

        Select Case m_menu.sizingRoot
            Case LMHypMenuWRP9.SizingType.stLargest
                radRootLargest.Checked = True

            Case LMHypMenuWRP9.SizingType.stFixed
                radRootFixed.Checked = True

            Case LMHypMenuWRP9.SizingType.stVariable
                radRootVariable.Checked = True

        End Select
        ' Root sizes are loaded for every sizing mode, so switching to fixed later shows the
        ' stored width and height.
        txtRootWidth.Text = m_menu.widthRoot
        txtRootHeight.Text = m_menu.heightRoot

        ' Only largest and fixed radios exist for submenus; any other stored value leaves both
        ' radios as they were.
        Select Case m_menu.sizingSub
            Case LMHypMenuWRP9.SizingType.stLargest
                radSubLargest.Checked = True

            Case LMHypMenuWRP9.SizingType.stFixed
                radSubFixed.Checked = True

        End Select
        txtSubWidth.Text = m_menu.widthSub
        txtSubHeight.Text = m_menu.heightSub


        txtOffsetX.Text = m_menu.subOffsetX
        txtOffsetY.Text = m_menu.subOffsetY

        ' Any non-zero value counts as checked; chkAutoOpen_CheckedChanged writes back only 1 or
        ' 0.
        If m_menu.autoOpenRollOver <> 0 Then
            chkAutoOpen.Checked = True
        Else
            chkAutoOpen.Checked = False
        End If


        ' Called last so the enabled states reflect all the radios just set.
        CheckControlStates()

    End Sub


    ''' <summary>
    ''' Validates the dialog and only then sets DialogResult. Each early Exit Sub leaves
    ''' DialogResult unset, so the dialog stays open after the message.
    ''' </summary>
    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click


        If radRootFixed.Checked Then
            Try
                ' Round-trips through CInt to normalize the text, e.g. " 120 " becomes "120" and
                ' "12.6" becomes "13". The assignment raises TextChanged, which stores the value
                ' in the menu. Text that CInt cannot convert stays as typed, and only empty or
                ' exactly "0" is rejected below.
                txtRootWidth.Text = CInt(txtRootWidth.Text)
            Catch
            End Try

            If txtRootWidth.Text = "" Or txtRootWidth.Text = "0" Then
                MsgBox(ResMan.GetString("RES_MUST_SUPPLY_ROOT_WIDTH"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If

            Try
                txtRootHeight.Text = CInt(txtRootHeight.Text)
            Catch
            End Try

            If txtRootHeight.Text = "" Or txtRootHeight.Text = "0" Then
                MsgBox(ResMan.GetString("RES_MUST_SUPPLY_ROOT_HEIGHT"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If

        End If

        ' The same normalize-then-check applies to submenu sizes, but only when the fixed sizing
        ' is selected.
        If radSubFixed.Checked Then
            Try
                txtSubWidth.Text = CInt(txtSubWidth.Text)
            Catch
            End Try

            If (txtSubWidth.Text = "") Or (txtSubWidth.Text = "0") Then
                MsgBox(ResMan.GetString("RES_MUST_SUPPLY_SUB_WIDTH"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If

            Try
                txtSubHeight.Text = CInt(txtSubHeight.Text)
            Catch
            End Try

            If txtSubHeight.Text = "" Or txtSubHeight.Text = "0" Then
                MsgBox(ResMan.GetString("RES_MUST_SUPPLY_SUB_HEIGHT"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If

        End If

        If txtFilename.Text = "" Then
            MsgBox(ResMan.GetString("RES_MUST_SUPPLY_TEMPLATE_NAME"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If

        ' The filename is stored before the image checks, so it stays on the menu even if one of
        ' them stops the OK.
        m_menu.MenuFilename = txtFilename.Text

        Dim l As Integer
        Dim t As Integer
        Dim r As Integer
        Dim b As Integer

        Dim menuWidth As Integer
        Dim menuHeight As Integer

        ' 1 is the value radImage_CheckedChanged passes to SetMenuStyle for the image style; the
        ' image checks apply only to that style.
        If m_menu.Style = 1 Then
            Dim propsNormal As LMHypMenuWRP9.CLMMenuProps
            Dim iCount As Integer
            Dim j As Integer
            Dim MenuItem As LMHypMenuWRP9.CLMMenuItem
            Dim props As LMHypMenuWRP9.CLMMenuProps

            m_menu.GetPropsNormal(propsNormal)

            ' An image menu needs a base image in its normal properties.
            If propsNormal.BmpFilename = "" Then
                MsgBox(ResMan.GetString("RES_MUST_SUPPLY_IMAGE"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If

            ' check to see if any item doesn't have an image
            m_menu.GetMenuItemsCount(iCount)

            ' Every item also needs its own normal-state image; the first item without one stops
            ' the OK.
            For j = 0 To iCount - 1
                m_menu.GetMenuItem(j, MenuItem)
                MenuItem.GetPropsNormal(props)
                If props.BmpFilename = "" Then
                    MsgBox(ResMan.GetString("RES_MUST_SUPPLY_IMAGE_FOR_CUSTOM_ITEMS"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
                    Exit Sub
                End If
            Next

            propsNormal.GetCropRgn(l, t, r, b)

            ' The crop bounds are inclusive, so l = 10 and r = 109 give a width of 100.
            menuWidth = r - l + 1
            menuHeight = b - t + 1
        End If

        ' For a form shown modally, setting DialogResult closes it and returns OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub
	
	
    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Keeps the item-properties control and the menu in step with the chosen style. The Nothing
    ''' check covers events raised before m_menu is assigned.
    ''' </summary>
    Private Sub rad2D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad2D.CheckedChanged
        If rad2D.Checked Then
            UcItemProps1.SetMenuStyle(LMHypMenuWRP9.MenuStyle.MenuStyle2D)
            If Not m_menu Is Nothing Then
                m_menu.Style = LMHypMenuWRP9.MenuStyle.MenuStyle2D
            End If
        End If
    End Sub

    Private Sub radImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radImage.CheckedChanged
        If radImage.Checked Then
            UcItemProps1.SetMenuStyle(1)
            If Not m_menu Is Nothing Then
                m_menu.Style = LMHypMenuWRP9.MenuStyle.MenuStyleImage
            End If
        End If
    End Sub

    Private Sub FillMenuTab()

    End Sub

    Private Sub FillMenuItemTab()

    End Sub

    Private Sub InitializeControlStates()

    End Sub

    ''' <summary>
    ''' Walks every object name in the kernel and returns True at the first object of the same type
    ''' as m_menu whose MenuFilename equals filename. It returns False when none match.
    ''' </summary>
    Public Function TemplateUsedOnPage(ByVal filename As String) As Boolean

        Dim names() As String
        Dim i As Integer

        Dim obj As LMHypKernelWrp9.CLMObject
        Dim menu As LMHypMenuWRP9.CLMMenu

        m_kernel.GetListObjectName(names)

        For i = 0 To UBound(names)
            m_kernel.GetObjectFromName(names(i), obj)
            ' The type check comes before the cast to CLMMenu, so only menu objects have their
            ' filename compared.
            If obj.GetTypeOf() = m_menu.GetTypeOf() Then
                menu = obj
                If menu.MenuFilename = filename Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function

    ' Under Mono without a window manager the window is never activated, so loading starts here too.
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        OnActivated(e)
    End Sub

    ''' <summary>
    ''' MyBase.OnActivated raises Activated first, which runs FormMenu_Activated and refreshes the
    ''' preview. The one-time fill below then runs once, whether it is reached from OnLoad or from a
    ''' real activation.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)

        If m_blnInitDone Then
            Exit Sub
        End If

        SetMenu(m_menu)
        SetTitle()
        FillMenuTab()
        FillMenuItemTab()
        InitializeControlStates()
        CheckControlStates()

        ' initialize filename with menu filename or sugested one
        txtFilename.Text = m_menu.MenuFilename

        ' to avoid calling twice
        m_blnInitDone = True

    End Sub

    Private Sub SetTitle()

        Me.Text = m_title & " (" & m_menu.ObjectName & ")"
    End Sub

    ''' <summary>
    ''' Thickness is editable only for the simple frame. The color button and preview apply to both
    ''' the simple and the shadow frames.
    ''' </summary>
    Private Sub CheckControlStates()

        lblThickness.Enabled = radSimple.Checked
        txtFrameThickness.Enabled = radSimple.Checked

        panFramePreview.Visible = rad3D.Checked Or radSimple.Checked
        lblFrameColor.Enabled = rad3D.Checked Or radSimple.Checked
        butFrameColor.Enabled = rad3D.Checked Or radSimple.Checked

        If Not m_menu Is Nothing Then
            ' Variable root sizing is allowed only for horizontal menus.
            radRootVariable.Enabled = m_menu.Orientation = LMHypMenuWRP9.MenuOrientation.MenuOrientationHorizontal
        End If
        panRootFixed.Enabled = radRootFixed.Checked
        panSubFixed.Enabled = radSubFixed.Checked

        ' If a vertical menu had variable sizing, selecting Largest fires
        ' radRootLargest_CheckedChanged and rewrites sizingRoot to stLargest.
        If radRootVariable.Checked And Not radRootVariable.Enabled Then
            radRootLargest.Checked = True
        End If

    End Sub


    ''' <summary>
    ''' Changing orientation rechecks the controls, because it decides whether variable root sizing
    ''' is allowed.
    ''' </summary>
    Private Sub radHorz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radHorz.CheckedChanged
        If m_menu Is Nothing Then
            Exit Sub
        End If

        m_menu.Orientation = LMHypMenuWRP9.MenuOrientation.MenuOrientationHorizontal
        CheckControlStates()
    End Sub

    Private Sub radVert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radVert.CheckedChanged
        If m_menu Is Nothing Then
            Exit Sub
        End If

        m_menu.Orientation = LMHypMenuWRP9.MenuOrientation.MenuOrientationVertical
        CheckControlStates()

    End Sub


    ''' <summary>
    ''' Rejects an empty name, one the helper finds invalid, one already used by another kernel
    ''' object, or "Page". e.Cancel keeps focus in the box until the name is accepted.
    ''' </summary>
    Private Sub txtName_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtName.Validating

        If m_kernel Is Nothing Then
            Exit Sub
        End If

        Dim f As New RalreRel.VBHelpers

        ' check if name is empty
        If txtName.Text = "" Then
            MsgBox(ResMan.GetString("RES_EMPTY_NAME"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            e.Cancel = True
            Exit Sub
        End If

        If Not f.IsObjectNameValid(m_kernel, txtName.Text) Then
            MsgBox(ResMan.GetString("RES_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            e.Cancel = True
            Exit Sub
        End If

        ' "Page" is refused as well as any name another object of the kernel already holds.
        If (m_kernel.IsObjectNameExist(txtName.Text) = True And txtName.Text <> m_menu.ObjectName) Or _
                txtName.Text = "Page" Then
            MsgBox(ResMan.GetString("RES_BAD_NAME_EXISTS"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            e.Cancel = True
            Exit Sub
        End If


        ' The menu is renamed only after all checks pass, and the caption is updated to match.
        m_menu.ObjectName = txtName.Text
        SetTitle()

    End Sub

    Private Sub radNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNone.CheckedChanged
        If m_menu Is Nothing Then
            Exit Sub
        End If

        ' Through txtFrameThickness_TextChanged this also sets frameWidth to 0.
        txtFrameThickness.Text = 0

        m_menu.frameStyle = LMHypMenuWRP9.TextFrameStyle.TFSNone
        CheckControlStates()
    End Sub

    Private Sub radSimple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSimple.CheckedChanged
        If m_menu Is Nothing Then
            Exit Sub
        End If

        m_menu.frameStyle = LMHypMenuWRP9.TextFrameStyle.TFSSimple
        CheckControlStates()
        UpdatePreview()
    End Sub

    Private Sub rad3D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad3D.CheckedChanged
        If m_menu Is Nothing Then
            Exit Sub
        End If

        ' Writes 2 into frameWidth through TextChanged; CheckControlStates then disables the
        ' thickness box, because only the simple frame may edit it.
        txtFrameThickness.Text = 2

        m_menu.frameStyle = LMHypMenuWRP9.TextFrameStyle.tfsShadow
        CheckControlStates()
        UpdatePreview()
    End Sub

    Private Sub radRootLargest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRootLargest.CheckedChanged
        If m_menu Is Nothing Then
            Exit Sub
        End If

        m_menu.sizingRoot = LMHypMenuWRP9.SizingType.stLargest
        CheckControlStates()
    End Sub

    Private Sub radRootFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRootFixed.CheckedChanged
        If m_menu Is Nothing Then
            Exit Sub
        End If

        m_menu.sizingRoot = LMHypMenuWRP9.SizingType.stFixed
        CheckControlStates()
    End Sub

    Private Sub radRootVariable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRootVariable.CheckedChanged
        If m_menu Is Nothing Then
            Exit Sub
        End If

        m_menu.sizingRoot = LMHypMenuWRP9.SizingType.stVariable
        CheckControlStates()
    End Sub

    Private Sub radSubLargest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSubLargest.CheckedChanged
        If m_menu Is Nothing Then
            Exit Sub
        End If

        m_menu.sizingSub = LMHypMenuWRP9.SizingType.stLargest
        CheckControlStates()
    End Sub

    Private Sub radSubFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSubFixed.CheckedChanged
        If m_menu Is Nothing Then
            Exit Sub
        End If

        m_menu.sizingSub = LMHypMenuWRP9.SizingType.stFixed
        CheckControlStates()
    End Sub

    ''' <summary>
    ''' The string is converted implicitly when it is assigned. Empty or partly typed text fails to
    ''' convert, and the Catch keeps the menu's previous value. It also absorbs calls made while
    ''' m_menu is still Nothing. The other TextChanged handlers below follow the same pattern.
    ''' </summary>
    Private Sub txtFrameThickness_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFrameThickness.TextChanged
        Try
            m_menu.frameWidth = txtFrameThickness.Text
        Catch
        End Try
    End Sub

    Private Sub txtRootWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRootWidth.TextChanged
        Try
            m_menu.widthRoot = txtRootWidth.Text
        Catch
        End Try
    End Sub

    Private Sub txtRootHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRootHeight.TextChanged
        Try
            m_menu.heightRoot = txtRootHeight.Text
        Catch
        End Try
    End Sub

    Private Sub txtSubWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubWidth.TextChanged
        Try
            m_menu.widthSub = txtSubWidth.Text
        Catch
        End Try
    End Sub

    Private Sub txtSubHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubHeight.TextChanged
        Try
            m_menu.heightSub = txtSubHeight.Text
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Starts the color picker from the current frame color. If the picker returns False the menu
    ''' is left untouched. The web-safe flag read from the menu is written back unchanged with the
    ''' new color.
    ''' </summary>
    Private Sub butFrameColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFrameColor.Click
        Dim color As Color

        If m_kernel Is Nothing Or m_menu Is Nothing Then
            Exit Sub
        End If

        Dim r, g, b As Byte
        Dim blnWebSafe As Boolean

        m_menu.GetFrameColor(r, g, b, blnWebSafe)
        color = color.FromArgb(r, g, b)

        ' The same Color variable is passed as both the initial and the chosen color, so it holds
        ' the selection on return.
        If Not KernelUtil.ChooseColor(m_kernel, Me.ParentForm, color, color) Then
            Exit Sub
        End If

        m_menu.SetFrameColor(color.R, color.G, color.B, blnWebSafe)
        UpdatePreview()


    End Sub

    ''' <summary>
    ''' The preview panel shows the frame color as its background.
    ''' </summary>
    Private Sub UpdatePreview()
        Dim r, g, b As Byte
        Dim blnWebSafe As Boolean

        If m_menu Is Nothing Then
            Exit Sub
        End If

        m_menu.GetFrameColor(r, g, b, blnWebSafe)
        panFramePreview.BackColor = System.Drawing.Color.FromArgb(r, g, b)

        panFramePreview.BorderStyle = BorderStyle.None

    End Sub

    Private Sub FormMenu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        UpdatePreview()

    End Sub

    ''' <summary>
    ''' The item dialog edits a duplicate, so Cancel leaves m_menu unchanged. On OK the duplicate is
    ''' copied back into the menu. The duplicate is disposed on both paths.
    ''' </summary>
    Private Sub ButItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim form As FormItems

        ' make a temporary item so we can play with it in the dialog
        Dim menuTemp As LMHypMenuWRP9.CLMMenu = CType(m_menu.Duplicate, LMHypMenuWRP9.CLMMenu)

        form = New FormItems(menuTemp)

        Dim iCount As Integer
        Dim j As Integer
        Dim logicNames() As String
        Dim parser As LMScriptParserPrj9.CLMScriptParser9
        Dim FuncName
        Dim menuItem As LMHypMenuWRP9.CLMMenuItem

        If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            menuTemp.CopyTo(m_menu)

            parser = New LMScriptParserPrj9.CLMScriptParser9Class

            m_menu.GetMenuItemsCount(iCount)
            For j = 0 To iCount - 1
                m_menu.GetMenuItem(j, menuItem)

                ' The handler name follows the pattern menu name, item logical name, OnMouseEnter;
                ' for example "Menu1" and "Home" give "Menu1_Home_OnMouseEnter".
                FuncName = m_menu.ObjectName & "_" & menuItem.LogicalName & "_OnMouseEnter"

                ' The rollover objects named in that script function are hidden by the kernel.
                parser.GetRollOverObjectsInFunction(m_kernel.LMScript, FuncName, logicNames)
                m_kernel.HideVisibleStateToObjects(logicNames)
            Next

            ' Closes the kernel's undo property mark, then marks the page modified and reflects
            ' the menu's changes.
            m_kernel.UndoPropertyMarkEnd(True)

            m_kernel.ForceEventObjectModified()
            m_kernel.ReflectPropertyChange(m_menu.ObjectName)
        End If

        menuTemp.Dispose()

    End Sub

    Private Sub txtOffsetX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOffsetX.TextChanged
        Try
            m_menu.subOffsetX = txtOffsetX.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtOffsetY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOffsetY.TextChanged
        Try
            m_menu.subOffsetY = txtOffsetY.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkAutoOpen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoOpen.CheckedChanged
        If chkAutoOpen.Checked Then
            m_menu.autoOpenRollOver = 1
        Else
            m_menu.autoOpenRollOver = 0
        End If
    End Sub

    ''' <summary>
    ''' Escape and Enter act as Cancel and OK only when the item tree allows closing. If it refuses,
    ''' the function ends without a Return and gives False. Every other key goes to the base
    ''' handling.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean

        If keyData = Keys.Escape Then
            If UcItems1.CanClose Then
                ButCancel_Click(Nothing, Nothing)
                Return True
            End If
        ElseIf keyData = Keys.Enter Then
            If UcItems1.CanClose Then
                ' Focus moves to OK first, so the box being edited can run its Validating before
                ' the OK checks read the fields.
                ButOk.Focus()
                ButOk_Click(Nothing, Nothing)
                Return True
            End If
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If

    End Function


    Private Sub txtPosX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPosX.TextChanged
        Try
            m_menu.x = txtPosX.Text
        Catch
        End Try
    End Sub

    Private Sub txtPosY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPosY.TextChanged
        Try
            m_menu.y = txtPosY.Text
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Opens the template chooser on the kernel's ScnPath, preselecting the current filename. On OK
    ''' the chosen filename is stored on the menu.
    ''' </summary>
    Private Sub butMenuManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMenuManager.Click
        Dim fi As New System.IO.FileInfo(m_kernel.GetCurrentPageFilename)
        Dim form As New RalreRel.FormSelectMenu(m_kernel, m_kernel.ScnPath, txtFilename.Text)

        form.ShowDialog(Me)

        If form.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim fi2 As New System.IO.FileInfo(form.Filename)

            txtFilename.Text = form.Filename
            m_menu.MenuFilename = form.Filename

            ' Only an existing file is loaded into the menu. SetMenu then refreshes every control
            ' from the loaded values; otherwise only the filename changes.
            If fi2.Exists Then
                ' LOAD MENU
                m_menu.LoadEx()
                SetMenu(m_menu)
            End If

        End If
    End Sub

    Private Sub Panel7_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel7.Paint

    End Sub
End Class
