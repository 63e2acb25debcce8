Imports LMHypKernelWrp9
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.ComponentModel
Imports KernelManageObject
Imports System.Resources

''' <summary>
''' Property grid view of a gallery: adds style and delay lists, hides inherited members that do not
''' apply.
''' </summary>
Public Class GaleriePropertyClass

    Inherits RalreRel.ClassBasePropertiesObject

    Public m_gal As OBJGal
    ''' <summary>
    ''' Tableau contenant la liste du style de transition d'une image dans la galerie
    ''' </summary>
    Public m_galStyleChoice() As String
    ''' <summary>
    ''' Tableau contenant la liste des durées de transition en seconde
    ''' </summary>
    Public m_delayChoice() As String
    ''' <summary>
    ''' Looks up the LMGal.strings resources in this assembly, so style names follow the current UI
    ''' culture.
    ''' </summary>
    Private m_resMan As ResourceManager = New ResourceManager("LMGal.strings", Me.GetType().Assembly )

    ''' <summary>
    ''' The assignment to m_gal needs manobjet to convert to OBJGal.
    ''' </summary>
    Public Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        MyBase.SetObjectBase(objet)
        m_gal = manobjet
        ' Two entries, indexes 0 and 1; the grid lists the styles in this order.
        ReDim m_galStyleChoice(1)
        m_galStyleChoice(0) = m_resMan.GetString("RES_MOSAIC")
        m_galStyleChoice(1) = m_resMan.GetString("RES_SLIDE")

        ' Four entries, indexes 0 to 3, kept as strings because delayChoice is a StringConverter.
        ReDim m_delayChoice(3)
        m_delayChoice(0) = "2"
        m_delayChoice(1) = "5"
        m_delayChoice(2) = "10"
        m_delayChoice(3) = "20"
    End Sub


    ''' <summary>
    ''' Browsable(False) hides each of these from the property grid; Overloads shadows the base
    ''' member, so code holding the base type still reaches the original.
    ''' </summary>
    <Browsable(False)> _
    Public Overloads ReadOnly Property Maximize() As Boolean
        Get
            Return MyBase.Maximize
        End Get
    End Property

    <Browsable(False)> _
Public Overloads ReadOnly Property Effect() As String
        Get
            Return MyBase.Effect
        End Get
    End Property
    <Browsable(False)> _
    Public Overloads ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property

    ''' <summary>
    ''' Always Nothing here, whatever the base object holds.
    ''' </summary>
    <Browsable(False)> _
Public Overloads ReadOnly Property Link() As RalreRel.CLink
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Always empty here, whatever the base object holds.
    ''' </summary>
    <Browsable(False)> _
Public Overloads ReadOnly Property Event_Action() As String
        Get
            Return ""
        End Get
    End Property
End Class

''' <summary>
''' Editeur de la liste des images de la galerie
''' </summary>
Public Class CImageFilenamesEditor
    Inherits UITypeEditor


    ''' <summary>
    ''' Retourne la ou les zones actives de l'éditeur
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        ' Several selected objects arrive as an array; no edit button is shown then, because
        ' EditValue works on a single GaleriePropertyClass.
        If TypeOf context.Instance Is System.Array Then
            Return UITypeEditorEditStyle.None
        End If
        Return UITypeEditorEditStyle.DropDown
    End Function
    ''' <summary>
    ''' Gestion de la boite de dialogue permettant de modifier la liste des images
    ''' de la galerie
    ''' </summary>
    ''' <param name="context">Conteneur contenant les informations de l'objet étendu, format d'affichage dans le contenu, Raconrteur
    ''' permettant de récupérer l'accès aux services de propriétés</param>
    ''' <param name="provider">Service permettant d'avoir accès aux propriétés</param>
    ''' <param name="value">Valeur courante de la propriété</param>
    ''' <returns>Chaine vide</returns>
    ''' <remarks>Si la boite de dialogue n'est pas validée, la modification est annulée</remarks>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, _
                                        ByVal provider As System.IServiceProvider, _
                                        ByVal value As Object) As Object

        Dim edSvc As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        Dim gale As GaleriePropertyClass = CType(context.Instance, GaleriePropertyClass)

        Dim frm As FormNCCFilenames = New FormNCCFilenames()
        frm.m_service = edSvc
        frm.m_kernel = gale.m_kernel
        frm.UcImageList1.Init(gale.m_kernel)
        frm.UcImageList1.SetGal(gale.m_gal)

        ' Places the dialog relative to the property grid before it is shown.
        Dim objPositionDlg As New RalreRel.PositionDlgInPropertygrid
        objPositionDlg.Position(gale.m_propertygrid, frm)

        ' The undo point must be pushed before the dialog opens, so that UndoClick below restores
        ' the object as it was.
        gale.m_kernel.PushUndoModifyObject(gale.m_object, True)
        edSvc.ShowDialog(frm)

        ' Any result other than OK, such as cancelling, rolls back through undo.
        If frm.DialogResult <> DialogResult.OK Then
            gale.m_kernel.UndoClick()
        End If
        frm.Dispose()
        ' Always returns an empty string, whatever the dialog result.
        Return ""
    End Function

End Class

''' <summary>
''' Description de la classe permettant à l'éditeur de tableau de valeurs de fonctionner
''' </summary>
Public Class galStyleChoice
    Inherits StringConverter
    ''' <summary>
    ''' Indique si on peut utiliser une liste déroulante
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Indique si on peut uniquement choisir dans la liste déroulante, l'utilisateur
    ''' ne peut pas saisir de lui même la valeur
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Retourne la liste des valeurs possibles dans la grille
    ''' L'objet est soit un tableau d'objets, soit directement la classe propriété
    ''' </summary>
    Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        Dim pr As GaleriePropertyClass
        ' With several objects selected, only the first one's list is used; every instance fills
        ' identical lists in its constructor.
        If TypeOf context.Instance Is System.Array Then
            Dim Myin As System.Array = CType(context.Instance, System.Array)
            pr = CType(Myin(0), GaleriePropertyClass)
        Else
            pr = CType(context.Instance, GaleriePropertyClass)
        End If

        Return New TypeConverter.StandardValuesCollection(pr.m_galStyleChoice)
    End Function
End Class
''' <summary>
''' Description de la classe permettant à l'éditeur de tableau de valeurs de fonctionner
''' </summary>

Public Class delayChoice
    Inherits StringConverter
    ''' <summary>
    ''' Indique si on peut utiliser une liste déroulante
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Indique si on peut uniquement choisir dans la liste déroulante, l'utilisateur
    ''' ne peut pas saisir de lui même la valeur
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Retourne la liste des valeurs possibles dans la grille
    ''' L'objet est soit un tableau d'objets, soit directement la classe propriété
    ''' </summary>
    Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        Dim pr As GaleriePropertyClass
        ' Same rule as for styles: the first selected object supplies the delays.
        If TypeOf context.Instance Is System.Array Then
            Dim Myin As System.Array = CType(context.Instance, System.Array)
            pr = CType(Myin(0), GaleriePropertyClass)
        Else
            pr = CType(context.Instance, GaleriePropertyClass)
        End If

        Return New TypeConverter.StandardValuesCollection(pr.m_delayChoice)
    End Function

End Class
