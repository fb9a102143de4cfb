''' <summary>
''' Shows a formation (OrigStateData) as a picture that follows the window's size.
''' </summary>
Friend Class frmFormationBitmap
    Inherits System.Windows.Forms.Form

    Public FormCaption As String = ""
    Public OrigStateData As DatabaseCsdsX.StateDataRecord
    Public CallingForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Zoom scales the picture to the docked box and keeps its proportions. Resizing the window
    ''' therefore needs no redraw code.
    ''' </summary>
    Private picFormation As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .BackColor = Color.White}

    Public Sub New()
        Me.ClientSize = New Size(360, 360)
        Me.Controls.Add(picFormation)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ShowInTaskbar = False
        ' KeyPreview lets the form see Escape before the picture box does.
        Me.KeyPreview = True
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = FormCaption
        ' The icon is borrowed only when a calling form is given.
        If CallingForm IsNot Nothing Then Me.Icon = CallingForm.Icon
        ' The picture is drawn once on load. After that, the box's Zoom mode handles every resize.
        StateDataRoutinesX.StateDataPictureToPictureBox(picFormation, OrigStateData, "", 40, 1)
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
