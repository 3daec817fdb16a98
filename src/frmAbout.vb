''' <summary>
''' About dialog: the constructor centres the window, fixes its size and makes OK the Enter-key
''' button, Load fills the labels and description, OK closes the form and the link label opens a web
''' page.
''' </summary>
Public Class frmAbout

    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

        ' Добавьте все разработанные элементы после вызова InitializeComponent().
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        ' Equal minimum and maximum sizes stop resizing.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        Me.AcceptButton = OkButton
        Me.ShowIcon = False
        Me.MaximizeBox = False
        Me.SizeGripStyle = SizeGripStyle.Hide

    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MaximizeBox = False
        LabelApp.Text = "ElectroProfV"
        LabelVersion.Text = String.Format("Версия {0}", "1.0.")
        LabelCreator.Text = "Разработчик: Петров А.С."
        LabelYear.Text = "2012-2013 год"
        TextBox1.Text = "Программа для оценки формы графика кажущегося сопротивления при электорпрофилировании над вертикальной границей"

    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' Any exception from starting the handler is swallowed, leaving the dialog open.
            System.Diagnostics.Process.Start("http://geoprofile.example")
        Catch
        End Try

    End Sub
End Class
