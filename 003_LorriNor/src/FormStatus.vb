''' <summary>
''' Shows a status message while work runs and, when given a BackgroundWorker that supports
''' cancellation, lets the user cancel it. Each constructor runs InitializeComponent first, then may
''' centre on a parent form and set the main message, hides the two secondary labels, and shows the
''' Cancel button only for a worker that supports cancellation. Clicking Cancel sets the Cancelled
''' flag and Tag, and asks a busy worker to stop. The secondary labels show again on their own once
''' they are given non-empty text.
''' </summary>
Public Class FormStatus
    ''' <summary>
    ''' Declared without a type, so it holds its Boolean as Object; it is set by the Cancel button
    ''' or the Cancelled property.
    ''' </summary>
    Dim bCancelButtonPressed = False
    Dim bgwBackgroundWorker As System.ComponentModel.BackgroundWorker

    Public Sub New(Optional ByVal bgwBackgroundWorker As System.ComponentModel.BackgroundWorker = Nothing)
        InitializeComponent()
        Me.bgwBackgroundWorker = bgwBackgroundWorker
        If Not Me.bgwBackgroundWorker Is Nothing Then
            If Me.bgwBackgroundWorker.WorkerSupportsCancellation Then
                Me.btnCancel.Visible = True
                With Me.tblDescriptions
                    ' Leaves 3 pixels below the description table when the Cancel button is shown.
                    .Padding = New Padding(.Padding.Left, .Padding.Top, .Padding.Right, 3)
                End With
            End If
        End If
    End Sub

    Public Sub New(ByVal ParentForm As Form, ByVal Message As String, Optional ByVal bgwBackgroundWorker As System.ComponentModel.BackgroundWorker = Nothing)
        InitializeComponent()
        ' Example: a parent with Top 100 and Height 400 and a form with Height 100 gives Top = 100
        ' + 200 - 50 = 250; the Double result is converted to Integer when assigned.
        Top = ParentForm.Top + ParentForm.Height / 2 - Me.Height / 2 'center parent
        Left = ParentForm.Left + ParentForm.Width / 2 - Me.Width / 2

        lblDescription.Text = Message
        ' These stay hidden until text is assigned, and then the TextChanged handler shows them.
        lblDescription2.Visible = False
        lblDescription2_2.Visible = False
        Me.bgwBackgroundWorker = bgwBackgroundWorker
        If Not Me.bgwBackgroundWorker Is Nothing Then
            If Me.bgwBackgroundWorker.WorkerSupportsCancellation Then
                Me.btnCancel.Visible = True
            End If
        End If
    End Sub

    Public Sub New(ByVal ParentForm As Form, Optional ByVal bgwBackgroundWorker As System.ComponentModel.BackgroundWorker = Nothing)
        InitializeComponent()
        Top = ParentForm.Top + ParentForm.Height / 2 - Me.Height / 2 'center parent
        Left = ParentForm.Left + ParentForm.Width / 2 - Me.Width / 2

        lblDescription2.Visible = False
        lblDescription2_2.Visible = False
        Me.bgwBackgroundWorker = bgwBackgroundWorker
        If Not Me.bgwBackgroundWorker Is Nothing Then
            If Me.bgwBackgroundWorker.WorkerSupportsCancellation Then
                Me.btnCancel.Visible = True
            End If
        End If
    End Sub

    Public Sub New(ByVal Message As String, Optional ByVal bgwBackgroundWorker As System.ComponentModel.BackgroundWorker = Nothing)
        InitializeComponent()
        lblDescription.Text = Message
        lblDescription2.Visible = False
        lblDescription2_2.Visible = False

        Me.bgwBackgroundWorker = bgwBackgroundWorker
        If Not Me.bgwBackgroundWorker Is Nothing Then
            If Me.bgwBackgroundWorker.WorkerSupportsCancellation Then
                Me.btnCancel.Visible = True
            End If
        End If
    End Sub

    Public Sub CenterParent(ByVal ParentForm As Form)
        Top = ParentForm.Top + ParentForm.Height / 2 - Me.Height / 2 'center parent
        Left = ParentForm.Left + ParentForm.Width / 2 - Me.Width / 2
    End Sub


    Public Sub CenterBottomParent(ByVal ParentForm As Form)
        ' Puts the form's bottom edge on the parent's bottom edge, centred across its width.
        Top = ParentForm.Bounds.Bottom - Me.Bounds.Height
        Left = ParentForm.Left + ParentForm.Width / 2 - Me.Width / 2
    End Sub

    Private Sub lblDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDescription2.TextChanged, lblDescription2_2.TextChanged
        If TypeOf (sender) Is Label Then
            Dim lbl As Label = CType(sender, Label)
            ' Only an empty string hides the label, so assigning "" collapses it.
            lbl.Visible = Not (lbl.Text = "")
        End If
    End Sub

    Property Cancelled() As Boolean
        Get
            Return bCancelButtonPressed
        End Get
        Set(ByVal value As Boolean)
            bCancelButtonPressed = value
        End Set
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        bCancelButtonPressed = True
        Me.Tag = Me.Cancelled
        If Not bgwBackgroundWorker Is Nothing Then
            If bgwBackgroundWorker.WorkerSupportsCancellation Then
                ' If the worker is not busy, only the flag and Tag change and the button stays
                ' enabled.
                If bgwBackgroundWorker.IsBusy Then
                    ' CancelAsync only requests a stop; the worker's DoWork has to check
                    ' CancellationPending for the stop to happen.
                    bgwBackgroundWorker.CancelAsync()
                    ' Disabling the button stops repeated requests while the worker winds down.
                    btnCancel.Enabled = False
                    lblDescription.Text = "Cancelling, please wait ..."
                    ' A single space clears the text but keeps the label visible, because only an
                    ' empty string hides it.
                    If lblDescription2.Visible Then lblDescription2.Text = " "
                    If lblDescription2_2.Visible Then lblDescription2_2.Text = " "
                End If
            End If
        End If
    End Sub

    Private Sub btnCancel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.VisibleChanged
        ' Only showing the button adds the padding; hiding it again leaves the 3-pixel bottom
        ' padding in place.
        If Me.btnCancel.Visible Then
            With Me.tblDescriptions
                .Padding = New Padding(.Padding.Left, .Padding.Top, .Padding.Right, 3)
            End With
        End If
    End Sub

End Class
