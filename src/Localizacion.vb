Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPrinting.Localization

''' <summary>Spanish captions of the message box buttons.</summary>
Public Class LocalizacionXtraEditors
    Inherits Localizer

    ''' <summary>
    ''' Principal's constructor installs this class as Localizer.Active, so every XtraMessageBox in
    ''' the program gets these four captions.
    ''' </summary>
    Public Overrides Function GetLocalizedString(ByVal id As StringId) As String
        Select Case id
            Case StringId.XtraMessageBoxOkButtonText : Return "Aceptar"
            Case StringId.XtraMessageBoxCancelButtonText : Return "Cancelar"
            Case StringId.XtraMessageBoxYesButtonText : Return "Sí"
            Case StringId.XtraMessageBoxNoButtonText : Return "No"
        End Select
        ' Every id not matched above falls through to the base class caption, so only the four
        ' button texts change.
        Return MyBase.GetLocalizedString(id)
    End Function
End Class

''' <summary>Spanish captions of the print preview.</summary>
Public Class LocalizacionXtraPrinting
    Inherits PreviewLocalizer

    ''' <summary>
    ''' The same pattern for the preview: seven ids get fixed captions, and Label_Page and Label_Of
    ''' together give "Página n de m".
    ''' </summary>
    Public Overrides Function GetLocalizedString(ByVal id As PreviewStringId) As String
        Select Case id
            Case PreviewStringId.PreviewForm_Caption : Return "Vista previa"
            Case PreviewStringId.Button_Print : Return "Imprimir"
            Case PreviewStringId.Button_Close : Return "Cerrar"
            Case PreviewStringId.Button_PrevPage : Return "Página anterior"
            Case PreviewStringId.Button_NextPage : Return "Página siguiente"
            Case PreviewStringId.Label_Page : Return "Página"
            Case PreviewStringId.Label_Of : Return "de"
        End Select
        ' Ids not listed keep the base preview localizer's caption.
        Return MyBase.GetLocalizedString(id)
    End Function
End Class
