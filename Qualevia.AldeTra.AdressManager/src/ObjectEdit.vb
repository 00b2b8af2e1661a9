''' <summary>
''' Shows any object in a modal dialog with a property grid. OpenObjectEditor builds the private
''' form, gives it the title and the object, and waits until the user closes it. The grid is bound
''' in the Load handler, so EditorObject must be set before ShowDialog runs.
''' </summary>
Friend Class ObjectEdit

  Private Class frmObjectEdit : Inherits System.Windows.Forms.Form

    Private propGrid As System.Windows.Forms.PropertyGrid

    Private _EditorObject As Object
    Public Property EditorObject As Object
      Get
        Return _EditorObject
      End Get
      Set(ByVal Value As Object)
        _EditorObject = Value
      End Set
    End Property

    Public Sub New()

      Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
      Me.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
      Me.Size = New System.Drawing.Size(500, 700)
      Me.ShowIcon = False
      Me.ShowInTaskbar = False

      Me.propGrid = New System.Windows.Forms.PropertyGrid
      Me.propGrid.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Controls.Add(Me.propGrid)

    End Sub

    Private Sub frmObjectEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Me.propGrid.SelectedObject = Me.EditorObject
    End Sub

  End Class


  Public Shared Sub OpenObjectEditor(ByVal obj As Object, ByVal title As String)
    Using frm As New frmObjectEdit
      frm.Text = title
      frm.EditorObject = obj
      ' The dialog result is ignored, and the grid writes edits straight into obj.
      frm.ShowDialog()
    End Using
  End Sub


  ''' <summary>
  ''' A private constructor stops callers from creating instances, so only the shared method can be
  ''' used.
  ''' </summary>
  Private Sub New()
  End Sub

End Class
