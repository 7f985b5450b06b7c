Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Web Faves"
    ''' <summary>The next four favourites, back to the first after the last page.</summary>
    Private Sub FavoriteDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FavoriteDown.Click
        If FavInt = favmax Then FavInt = -4
        FavInt = FavInt + 4
        Load_Favs()
        Paint_TopBar()
    End Sub

    ''' <summary>The previous four favourites, round to the last page from the first.</summary>
    Private Sub FavoriteUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FavoriteUp.Click
        If FavInt = 0 Then FavInt = favmax + 4
        FavInt = FavInt - 4
        Load_Favs()
        Paint_TopBar()
    End Sub
#End Region

End Class
