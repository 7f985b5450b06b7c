Option Strict Off
Option Explicit On
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Private Shared Function GetMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    End Function

 
    Private Function getPath(ByVal folderCSIDL As Integer) As String
        Dim folderpath As New System.Text.StringBuilder(255)
        ' A zero handle means the call has no owner window. The result of the call is not
        ' checked, so on failure the caller gets whatever the builder holds. The last argument 0
        ' asks for the path without creating the folder.
        SHGetSpecialFolderPath(IntPtr.Zero, folderpath, folderCSIDL, 0)
        Return folderpath.ToString()
    End Function


    ''' <summary>
    ''' Returns the first icon of the given file, large if one exists, otherwise small, or Nothing
    ''' if neither can be read.
    ''' </summary>
    Private Function GetIcons(ByVal ExeString As String) As Icon
        Dim RetIcon As Icon
        ' Each array has one slot (upper bound 0), matching the count of 1 passed to
        ' ExtractIconEx.
        Dim icon0(0) As IntPtr
        Dim icon1(0) As IntPtr
        Try
            ' ExtractIconEx returns how many icons it pulled out, and Option Strict Off lets that
            ' count stand as a Boolean, so any nonzero count counts as success.
            If ExtractIconEx(ExeString, 0, icon0, Nothing, 1) Then
                RetIcon = Icon.FromHandle(icon0(0))
            ElseIf ExtractIconEx(ExeString, 0, Nothing, icon1, 1) Then
                RetIcon = Icon.FromHandle(icon1(0))
            Else
                RetIcon = Nothing
            End If

        Catch ex As Exception
            RetIcon = Nothing
        End Try
        Return RetIcon

    End Function


    Private Sub Form1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        shouldbeontop = 1
    End Sub

#End Region
    Private Sub GetLocalTime(ByVal lpSystemTime As SYSTEMTIME)

    End Sub

End Class
