' Displays an existing database file's creation and last-write times so the user can decide
' whether to overwrite it; only Deploy sets DialogResult to OK.
Imports Microsoft.Win32
Imports System.IO

Public Class FDeploy

    Dim m_strDatabaseLocation As String = ""

    ''' <summary>
    ''' Set this before showing the form, because the first timer tick reads the file at this path.
    ''' </summary>
    Public WriteOnly Property DatabaseLocation As String
        Set(ByVal value As String)
            m_strDatabaseLocation = value
        End Set
    End Property

    Private Sub FDeploy_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.Hide()
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Stops the timer so the file times are read only once.
        Timer1.Enabled = False

        Dim fi As FileInfo

        fi = New System.IO.FileInfo(m_strDatabaseLocation)
        lblLastWrite.Text = fi.LastWriteTime.ToString
        lblCreated.Text = fi.CreationTime.ToString


    End Sub

    Private Sub cmdDeploy_Click(sender As System.Object, e As System.EventArgs) Handles cmdDeploy.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub
End Class
