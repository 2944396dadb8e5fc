' Fills ComboBox23 with saved timeline template names, taken from a fresh server request or from
' the SavedTemplates string already held. Each template record is split out of that string and
' only its first field, the name, is listed.
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.Layout
Imports LiveSwitch
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Math
Imports System.Net.NetworkInformation


Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox23 As ComboBox

    ''' <summary>
    ''' With LoadNewData False, no request is sent and the list is rebuilt from the current
    ''' SavedTemplates.
    ''' </summary>
    Friend Sub SetUpTimelineTemplates(Optional ByVal LoadNewData As Boolean = True)

        If LoadNewData = True Then
            Dim ret As String
            Dim MyCommand = "REQUEST"
            Try

                ret = GetDataGeneral("REQUEST_TL_TEMPLATE " & MyCommand, 30)
            Catch x As Exception

                ret = "Error -12320:  " & x.Message

            End Try


            ' A reply starting with "E" that holds no Chr(6) (no template list), including the
            ' caught-exception text, leaves SavedTemplates unchanged.
            If ret.StartsWith("E") AndAlso Not ret.Contains(Chr(6)) Then
            Else
                SavedTemplates = ret
            End If

        End If

        ComboBox23.Items.Clear()
        If SavedTemplates.Contains(Chr(6)) Then
            ' Records are separated by Chr(6) and fields by Chr(5); for example, "A" & Chr(5) &
            ' "x" & Chr(6) & "B" yields names A and B.
            Dim sa() As String = SavedTemplates.Split(New String() {Chr(6)}, StringSplitOptions.RemoveEmptyEntries)
            For Each ss As String In sa
                Dim ff() As String = ss.Split(New String() {Chr(5)}, StringSplitOptions.None)
                Dim mystring As String = ""
                mystring = ff(0)
                ' Blank names are skipped, so combo indexes need not match record positions.
                If String.IsNullOrWhiteSpace(mystring) Then
                Else
                    ComboBox23.Items.Add(mystring)
                End If

            Next
        End If


        ' Clears the selection so no template appears chosen after the reload.
        ComboBox23.SelectedIndex = (-1)
    End Sub

End Class
