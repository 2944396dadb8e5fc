' Stand-in for the third-party rich text editor control the forms place; written from the program's calls.
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Namespace LiveSwitch.TextControl

    ''' <summary>
    ''' A rich text box whose content reads and writes as plain text (BodyText) or as simple HTML (BodyHtml:
    ''' bold, italic, underline, colour and line breaks). Ctrl+B, Ctrl+I and Ctrl+U toggle those styles.
    ''' </summary>
    Public Class Editor
        Inherits UserControl

        Private WithEvents Box As New RichTextBox With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.None}
        ''' <summary>BodyHtml as last built; Nothing once the text or its styles change.</summary>
        Private Html As String

        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
            Controls.Add(Box)
        End Sub

        Public Property [ReadOnly] As Boolean
            Get
                Return Box.ReadOnly
            End Get
            Set(value As Boolean)
                Box.ReadOnly = value
            End Set
        End Property

        Public Property BodyText As String
            Get
                Return Box.Text.Replace(vbCr, "").Replace(vbLf, vbCrLf)
            End Get
            Set(value As String)
                Box.Text = If(value, "").Replace(vbCr, "")
            End Set
        End Property

        Public Property BodyHtml As String
            Get
                If Html Is Nothing Then Html = ToHtml()
                Return Html
            End Get
            Set(value As String)
                Box.Rtf = FromHtml(If(value, ""))
                Html = Nothing
            End Set
        End Property

        ''' <summary>HTML carries no font, so a new Font is applied by reloading the content.</summary>
        Protected Overrides Sub OnFontChanged(e As EventArgs)
            Dim Content As String = BodyHtml
            MyBase.OnFontChanged(e)
            BodyHtml = Content
        End Sub

        Private Sub Box_TextChanged(sender As Object, e As EventArgs) Handles Box.TextChanged
            Html = Nothing
        End Sub

        Private Sub Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Box.KeyDown
            If Box.ReadOnly OrElse Not e.Control Then Exit Sub
            Dim Style As FontStyle
            Select Case e.KeyCode
                Case Keys.B : Style = FontStyle.Bold
                Case Keys.I : Style = FontStyle.Italic
                Case Keys.U : Style = FontStyle.Underline
                Case Else : Exit Sub
            End Select
            Dim Current As Font = If(Box.SelectionFont, Box.Font)
            Box.SelectionFont = New Font(Current, Current.Style Xor Style)
            Html = Nothing
            e.SuppressKeyPress = True
        End Sub

        ''' <summary>Walks the text in a scratch copy (leaving the user's selection alone), one tag set per run of equal style.</summary>
        Private Function ToHtml() As String
            Dim Result As New StringBuilder("<html><body>")
            Dim Closing As String = "", Opening As String = ""
            Dim Text As String = Box.Text
            Using Copy As New RichTextBox
                If Text.Length > 0 Then Copy.Rtf = Box.Rtf
                For I As Integer = 0 To Math.Min(Text.Length, Copy.TextLength) - 1
                    Copy.Select(I, 1)
                    Dim F As Font = If(Copy.SelectionFont, Box.Font), C As Color = Copy.SelectionColor
                    Dim Colored As Boolean = Not C.IsEmpty AndAlso C.ToArgb <> ForeColor.ToArgb
                    Dim Tags As String = If(F.Bold, "<b>", "") & If(F.Italic, "<i>", "") & If(F.Underline, "<u>", "") &
                        If(Colored, "<span style=""color:" & ColorTranslator.ToHtml(C) & """>", "")
                    If Tags <> Opening Then
                        Result.Append(Closing).Append(Tags)
                        Opening = Tags
                        Closing = If(Colored, "</span>", "") & If(F.Underline, "</u>", "") & If(F.Italic, "</i>", "") & If(F.Bold, "</b>", "")
                    End If
                    Select Case Text(I)
                        Case ControlChars.Lf : Result.Append("<br>")
                        Case ControlChars.Cr
                        Case " "c : Result.Append(If(I > 0 AndAlso Text(I - 1) = " "c, "&nbsp;", " "))
                        Case Else : Result.Append(WebUtility.HtmlEncode(Text(I)))
                    End Select
                Next
            End Using
            Return Result.Append(Closing).Append("</body></html>").ToString
        End Function

        ''' <summary>Builds the RTF for an HTML text: b/strong, i/em, u, font/span colours, br and block tags as line breaks.</summary>
        Private Function FromHtml(value As String) As String
            value = Regex.Replace(value, "<!--.*?-->|<(head|style|script)\b.*?</\1\s*>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim Bold, Italic, Underline As Integer
            Dim Colors As New Stack(Of Color), Table As New List(Of Color)
            Dim Body As New StringBuilder, LineStart As Boolean = True
            For Each Token As Match In Regex.Matches(value, "<(/?)(\w+)([^>]*)>|[^<]+|<")
                If Token.Groups(2).Success Then
                    Dim Change As Integer = If(Token.Groups(1).Value = "/", -1, 1)
                    Select Case Token.Groups(2).Value.ToLowerInvariant
                        Case "b", "strong" : Bold = Math.Max(0, Bold + Change)
                        Case "i", "em" : Italic = Math.Max(0, Italic + Change)
                        Case "u" : Underline = Math.Max(0, Underline + Change)
                        Case "font", "span"
                            If Change < 0 Then
                                If Colors.Count > 0 Then Colors.Pop()
                            Else
                                Dim Current As Color = If(Colors.Count > 0, Colors.Peek, ForeColor)
                                Dim Named As Match = Regex.Match(Token.Groups(3).Value, "color\s*[:=]\s*[""']?\s*(#?\w+)", RegexOptions.IgnoreCase)
                                If Named.Success Then
                                    Try
                                        Current = ColorTranslator.FromHtml(Named.Groups(1).Value)
                                    Catch ex As Exception
                                    End Try
                                End If
                                Colors.Push(Current)
                            End If
                        Case "br" : Body.Append("\par ") : LineStart = True
                        Case "p", "div", "li", "tr", "h1", "h2", "h3", "h4", "h5", "h6"
                            If Not LineStart Then Body.Append("\par ") : LineStart = True
                    End Select
                ElseIf Not (Token.Value.Trim.Length = 0 AndAlso Token.Value.IndexOfAny({ChrW(13), ChrW(10)}) >= 0) Then
                    Dim Run As String = WebUtility.HtmlDecode(Regex.Replace(Token.Value, "[\r\n\t]+", " "))
                    If Colors.Count > 0 AndAlso Not Table.Contains(Colors.Peek) Then Table.Add(Colors.Peek)
                    Dim Format As String = If(Bold > 0, "\b", "") & If(Italic > 0, "\i", "") & If(Underline > 0, "\ul", "") &
                        If(Colors.Count > 0, "\cf" & (Table.IndexOf(Colors.Peek) + 1), "")
                    Body.Append("{").Append(If(Format = "", "", Format & " "))
                    For Each Character As Char In Run
                        Select Case Character
                            Case "\"c, "{"c, "}"c : Body.Append("\"c).Append(Character)
                            Case Is > ChrW(127) : Body.Append("\u").Append(CShort(AscW(Character))).Append("?")
                            Case Else : Body.Append(Character)
                        End Select
                    Next
                    Body.Append("}")
                    LineStart = False
                End If
            Next
            Return "{\rtf1\ansi\deff0{\fonttbl{\f0 " & Font.Name & ";}}{\colortbl ;" &
                String.Concat(Table.Select(Function(C) "\red" & C.R & "\green" & C.G & "\blue" & C.B & ";")) & "}\f0\fs" & CInt(Font.SizeInPoints * 2) & " " & Body.ToString & "}"
        End Function
    End Class

End Namespace
