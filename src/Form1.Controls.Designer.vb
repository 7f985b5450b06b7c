Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Program4 As System.Windows.Forms.PictureBox
    Friend WithEvents Program5 As System.Windows.Forms.PictureBox
    Friend WithEvents Program8 As System.Windows.Forms.PictureBox
    Friend WithEvents Program6 As System.Windows.Forms.PictureBox
    Friend WithEvents Program7 As System.Windows.Forms.PictureBox
    Friend WithEvents Program1 As System.Windows.Forms.PictureBox
    Friend WithEvents Program3 As System.Windows.Forms.PictureBox
    Friend WithEvents Program2 As System.Windows.Forms.PictureBox
    Friend WithEvents ProgSetPanel As System.Windows.Forms.Panel
    Friend WithEvents ProgSave As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ProgPic As System.Windows.Forms.PictureBox
    Friend WithEvents ProgParam As System.Windows.Forms.TextBox
    Friend WithEvents ProgPath As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ContSetPanel As System.Windows.Forms.Panel
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents WebSetPanel As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents URLBox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents ContactCancel As System.Windows.Forms.Button
    Friend WithEvents ContactSetButton As System.Windows.Forms.Button
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenu3 As System.Windows.Forms.ContextMenu
    Friend WithEvents TreeCancel As System.Windows.Forms.Button
    Friend WithEvents TreeSelect As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
End Class
