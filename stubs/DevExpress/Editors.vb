' Stand-in for the DevExpress WinForms controls: DevExpress.XtraEditors.
' Each editor is the plain Windows Forms control it looks like, with the members the program calls.
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors.Controls
    ''' <summary>
    ''' Imitates the DevExpress editors by subclassing the WinForms controls they resemble and
    ''' adding the DevExpress member names. Their settings either pass straight to the WinForms
    ''' control or are only stored.
    ''' </summary>
    Public Enum StringId
        XtraMessageBoxOkButtonText
        XtraMessageBoxCancelButtonText
        XtraMessageBoxYesButtonText
        XtraMessageBoxNoButtonText
    End Enum
    Public Enum PictureSizeMode
        Clip
        Stretch
        Zoom
    End Enum

    ''' <summary>Texts of the editors; Active is the one in use, a subclass translates them.</summary>
    Public Class Localizer
        Public Shared Property Active As New Localizer
        Public Overridable Function GetLocalizedString(id As StringId) As String
            Select Case id
                Case StringId.XtraMessageBoxOkButtonText : Return "OK"
                Case StringId.XtraMessageBoxCancelButtonText : Return "Cancel"
                Case StringId.XtraMessageBoxYesButtonText : Return "Yes"
                Case Else : Return "No"
            End Select
        End Function
    End Class

    Public Class EditorButton
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItem
        Implements ISupportInitialize
        Private _loading As Integer
        Public Property Name As String
        Public Property AutoHeight As Boolean = True
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public ReadOnly Property IsLoading As Boolean
            Get
                Return _loading > 0
            End Get
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _loading += 1
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _loading > 0 Then _loading -= 1
        End Sub
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Private ReadOnly _owner As CheckBox
        Public Sub New(Optional owner As CheckBox = Nothing)
            _owner = owner
        End Sub
        Public Property Caption As String
            Get
                Return _owner?.Text
            End Get
            Set(value As String)
                If _owner IsNot Nothing Then _owner.Text = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Public Property SizeMode As PictureSizeMode
    End Class

    Public Class FormatInfo
        Public Property FormatType As FormatType
    End Class
    Public Class MaskProperties
        Friend Owner As NumericUpDown
        ''' <summary>"nN" shows N decimals.</summary>
        Public Property EditMask As String
            Get
                Return "n" & Owner.DecimalPlaces
            End Get
            Set(value As String)
                ' Only masks of the form n plus digits work as in DevExpress: the text after the
                ' first letter becomes DecimalPlaces. A mask such as c2 just shows two decimals
                ' with no currency sign, and a single-letter mask throws in CInt.
                Owner.DecimalPlaces = CInt(value.Substring(1))
            End Set
        End Property
    End Class
    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItem
        Private ReadOnly _owner As NumericUpDown
        Public Sub New(owner As NumericUpDown)
            _owner = owner
            Mask.Owner = owner
        End Sub
        Public ReadOnly Property Buttons As New List(Of EditorButton)
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property Mask As New MaskProperties
        Public Property MinValue As Decimal
            Get
                Return _owner.Minimum
            End Get
            Set(value As Decimal)
                _owner.Minimum = value
            End Set
        End Property
        Public Property MaxValue As Decimal
            Get
                Return _owner.Maximum
            End Get
            Set(value As Decimal)
                _owner.Maximum = value
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    Public Enum LabelAutoSizeMode
        [Default]
        None
        Horizontal
        Vertical
    End Enum

    Public Class XtraForm
        Inherits Form
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        ''' <summary>Maximized also while the window covers its screen's working area, as Mono under X11 reports a maximized window as Normal.</summary>
        Public Shadows Property WindowState As FormWindowState
            Get
                If MyBase.WindowState = FormWindowState.Normal AndAlso Bounds.Contains(Screen.FromControl(Me).WorkingArea) Then Return FormWindowState.Maximized
                Return MyBase.WindowState
            End Get
            Set(value As FormWindowState)
                MyBase.WindowState = value
            End Set
        End Property
    End Class

    ''' <summary>A modal message box whose button captions come from Localizer.Active.</summary>
    Public NotInheritable Class XtraMessageBox
        ''' <summary>
        ''' The icon argument is ignored: this box shows no icon, where the DevExpress message box
        ''' shows the one asked for.
        ''' </summary>
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return Show(text, caption, buttons, icon, MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Dim answers As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel : answers = {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : answers = {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.YesNoCancel : answers = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                ' Any other button set, such as AbortRetryIgnore or RetryCancel, gets a single OK
                ' button here, where DevExpress shows the buttons asked for.
                Case Else : answers = {DialogResult.OK}
            End Select
            Using box As New XtraForm With {.Text = caption, .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False,
                                            .MaximizeBox = False, .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterScreen}
                Dim message As New Label With {.Text = text, .AutoSize = True, .MaximumSize = New Size(460, 0), .Location = New Point(12, 12)}
                box.Controls.Add(message)
                Dim width = Math.Max(message.PreferredSize.Width + 24, answers.Length * 86 + 16)
                Dim top = message.PreferredSize.Height + 28
                For i = 0 To answers.Length - 1
                    Dim id As StringId
                    Select Case answers(i)
                        Case DialogResult.OK : id = StringId.XtraMessageBoxOkButtonText
                        Case DialogResult.Cancel : id = StringId.XtraMessageBoxCancelButtonText
                        Case DialogResult.Yes : id = StringId.XtraMessageBoxYesButtonText
                        Case Else : id = StringId.XtraMessageBoxNoButtonText
                    End Select
                    Dim button As New SimpleButton With {.Text = Localizer.Active.GetLocalizedString(id), .DialogResult = answers(i),
                                                         .Size = New Size(80, 26), .Location = New Point(width - (answers.Length - i) * 86 - 6, top)}
                    box.Controls.Add(button)
                    If i = defaultButton \ &H100 Then box.AcceptButton = button
                    If answers(i) = DialogResult.Cancel OrElse answers.Length = 1 Then box.CancelButton = button
                Next
                box.ClientSize = New Size(width, top + 38)
                Return box.ShowDialog()
            End Using
        End Function
    End Class

    Public Class CheckEdit
        Inherits CheckBox
        Public Sub New()
            Properties = New RepositoryItemCheckEdit(Me)
        End Sub
        Public ReadOnly Property Properties As RepositoryItemCheckEdit
        ''' <summary>Goes through CheckState, so CheckStateChanged follows every change of Checked too.</summary>
        Public Shadows Property Checked As Boolean
            Get
                Return MyBase.Checked
            End Get
            Set(value As Boolean)
                CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
            End Set
        End Property
        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                Checked = CBool(value)
            End Set
        End Property
        ' The designer's settings between Properties.BeginInit and EndInit raise no change events.
        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            If Not Properties.IsLoading Then MyBase.OnCheckedChanged(e)
        End Sub
        Protected Overrides Sub OnCheckStateChanged(e As EventArgs)
            If Not Properties.IsLoading Then MyBase.OnCheckStateChanged(e)
        End Sub
    End Class

    Public Class SimpleButton
        Inherits Button
        Public Property ToolTip As String
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class

    ''' <summary>A label that sizes itself to its text unless AutoSizeMode is None.</summary>
    Public Class LabelControl
        Inherits Label
        Private _autoSizeMode As LabelAutoSizeMode
        Public Sub New()
            AutoSize = True
        End Sub
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return _autoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                _autoSizeMode = value
                ' Horizontal and Vertical both just turn AutoSize on, so the label widens to fit
                ' one line. DevExpress's Vertical mode instead keeps the width and wraps the text,
                ' growing in height.
                AutoSize = value <> LabelAutoSizeMode.None
            End Set
        End Property
    End Class

    Public Class TextEdit
        Inherits TextBox
        Public ReadOnly Property Properties As New RepositoryItem
        Public Property EditValue As Object
            Get
                ' Reads back as Text, a string, whatever object was set, where DevExpress returns
                ' the object given as EditValue.
                Return Text
            End Get
            Set(value As Object)
                Text = CStr(value)
            End Set
        End Property
    End Class

    Public Class MemoEdit
        Inherits TextEdit
        Public Sub New()
            Multiline = True
            ScrollBars = ScrollBars.Vertical
        End Sub
    End Class

    ''' <summary>A decimal between Properties.MinValue and MaxValue, shown with the mask's decimals.</summary>
    Public Class SpinEdit
        Inherits NumericUpDown
        Public Sub New()
            Properties = New RepositoryItemSpinEdit(Me)
        End Sub
        Public ReadOnly Property Properties As RepositoryItemSpinEdit
        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(value As Object)
                Me.Value = Math.Min(Maximum, Math.Max(Minimum, CDec(value)))
            End Set
        End Property
        Private _validating As Boolean
        ''' <summary>Text set by code is read as a value at once, so it shows clamped and formatted.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                If _validating Then Return
                _validating = True
                ValidateEditText()
                _validating = False
            End Set
        End Property
    End Class

    Public Class PictureEdit
        Inherits PictureBox
        ''' <summary>
        ''' SizeMode is only stored and never passed to the PictureBox, so images show at their own
        ''' size from the top left. DevExpress zooms, stretches or clips them as set.
        ''' </summary>
        Public ReadOnly Property Properties As New RepositoryItemPictureEdit
        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(value As Object)
                Image = TryCast(value, Image)
            End Set
        End Property
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
