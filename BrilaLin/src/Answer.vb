' Wraps one team's Answer element in the game XML, reading and writing its Answer, Points and
' Bonus attributes and a text comment. Setting the Answer property grades the answer against the
' matching GameQuestion and derives Points from that question's Special type. The two double-down
' types stake this team's earlier scores, summed through GetRoundScore. GetGameScore and
' GetRoundScore add Points plus Bonus over the team's Answer children, optionally only up to a
' given question's place in Questions. RecalculateDoubles re-grades each scored answer so that
' double-down stakes follow changed earlier scores.
Imports System.Xml

Public Class Answer
    Private answerE As XmlElement
    Private team As XmlElement
    'Constructor for a new or updated Answer node
    Public Sub New(ByVal _team As XmlElement, ByVal question As String)
        team = _team
        ' Reuses the team's existing Answer for this question if there is one, so asking a
        ' question again updates one element rather than adding a duplicate.
        answerE = team.SelectSingleNode("Answer[@QuestionID='" & question & "']")
        'If the answer doesn't exist yet, Create it.
        If answerE Is Nothing Then
            answerE = SelectedGame.XML.CreateElement("Answer")
            team.AppendChild(answerE)
        End If
        ' These attributes are rewritten even on an existing element, so Asked holds the latest
        ' time the question was put to the team, in culture-independent month/day/year 24-hour
        ' form.
        answerE.SetAttribute("TeamID", team.GetAttribute("LocalID"))
        answerE.SetAttribute("QuestionID", question)
        answerE.SetAttribute("Asked", System.DateTime.Now.ToString("MM/dd/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture))
    End Sub
    'Constructor for existing node
    Public Sub New(ByVal _team As XmlElement, ByVal _answer As XmlElement)
        team = _team
        answerE = _answer
    End Sub
    Public Property Points() As Integer
        Get
            ' A missing Points attribute reads as 0.
            If answerE.GetAttribute("Points").Length = 0 Then Return 0
            Return CInt(answerE.GetAttribute("Points"))
        End Get
        Set(ByVal Value As Integer)
            answerE.SetAttribute("Points", Value)
        End Set
    End Property
    Public Sub RecordAnswer(ByVal AnswerString As String, ByVal points As Integer)
        answerE.SetAttribute("Answer", AnswerString)
        answerE.SetAttribute("Points", points)
        ' Bonus is set to 0 only when absent, so a bonus already awarded survives recording the
        ' answer again.
        If answerE.HasAttribute("Bonus") = False Then answerE.SetAttribute("Bonus", 0)
    End Sub
    Public Property Answer() As String
        'Records whether the answer was correct or incorrect, and assigns the Points if the answer is correct
        'In a Double Down Round points depend on that round, in a Double Down Game on the rounds up to it
        Get
            Return answerE.GetAttribute("Answer")
        End Get
        Set(ByVal Value As String)
            ' Points are cleared first so a wrong or ungraded ordinary answer ends at 0 rather
            ' than a stale score; this also keeps this answer's old points out of the round sums
            ' below.
            Points = 0
            answerE.SetAttribute("Answer", Value)
            Dim LocalAnswer As TriState
            Dim question As String = answerE.GetAttribute("QuestionID")
            Dim gameQuestion As XmlElement = SelectedGame.XML.SelectSingleNode("/Game/Round/GameQuestion[@ID='" & question & "']")
            Dim QuestionType As String = gameQuestion.GetAttribute("Special")
            ' '+' means correct and '-' wrong; any other non-empty value is correct if a checked
            ' option's text starts with it plus ')', e.g. 'B' matches 'B) Paris'. An empty value,
            ' or one matching no checked option, stays Null and is not scored as wrong.
            LocalAnswer = TriState.Null
            If Value = "+" Then
                LocalAnswer = TriState.Yes
            ElseIf Value = "-" Then
                LocalAnswer = TriState.No
            ElseIf Value.Length > 0 Then
                For Each checked As XmlElement In gameQuestion.SelectNodes("Answer[@Checked='true']")
                    If checked.InnerText.Trim.StartsWith(Value + ")") Then
                        LocalAnswer = TriState.Yes
                    End If
                Next
            End If
            ' For Double Down Round, if the question's round sums to 30 for this team, a correct
            ' answer scores 30 and a wrong one -30.
            Select Case QuestionType
                Case "Double Down Round"
                    'Get Round object
                    Dim round As Microsoft.VisualBasic.Collection = Rounds(gameQuestion.ParentNode.Attributes("Name").InnerText)
                    'Get previous points 
                    If LocalAnswer = TriState.Yes Then
                        Points = GetRoundScore(round)
                    ElseIf LocalAnswer = TriState.No Then
                        Points = -(GetRoundScore(round))
                    End If
                Case "Double Down Game"
                    'Get Round object
                    Dim round As Microsoft.VisualBasic.Collection = Rounds(gameQuestion.ParentNode.Attributes("Name").InnerText)
                    'Get previous points 
                    Dim Runningtotal As Integer = 0
                    ' Rounds are summed in order, stopping after the one holding this question:
                    ' with rounds scoring 10, 20 and 5 and the question in the second, the stake
                    ' is 30.
                    For Each _round As Microsoft.VisualBasic.Collection In Rounds
                        Runningtotal += GetRoundScore(_round)
                        'Stop after the round that holds this question
                        If _round.Contains(question) Then Exit For
                    Next
                    If LocalAnswer = TriState.Yes Then
                        Points = Runningtotal
                    ElseIf LocalAnswer = TriState.No Then
                        Points = -(Runningtotal)
                    End If
                Case "Tie Breaker"
                    ' Tie Breaker awards no points; it sets or clears the team's Winner flag, and
                    ' a Null answer leaves the flag unchanged.
                    If LocalAnswer = TriState.Yes Then
                        team.SetAttribute("Winner", "1")
                    ElseIf LocalAnswer = TriState.No Then
                        team.SetAttribute("Winner", "")
                    End If
                Case Else
                    ' Other types score the question's Points attribute only when correct.
                    If LocalAnswer = TriState.Yes Then
                        'Give Points if Applicable
                        Points = CInt(gameQuestion.GetAttribute("Points"))
                    End If
            End Select

        End Set
    End Property
    ''' <summary>
    ''' No and Yes take the default values 0 and 1; Null is -1.
    ''' </summary>
    Public Enum TriState
        [No]
        [Yes]
        [Null] = -1
    End Enum
    Public Property Bonus() As Integer
        Get
            If answerE.GetAttribute("Bonus").Length = 0 Then Return 0
            Return CInt(answerE.GetAttribute("Bonus"))
        End Get
        Set(ByVal Value As Integer)
            answerE.SetAttribute("Bonus", Value)
        End Set
    End Property
    Public Sub RecordComment(ByVal value As String)
        'Record a comment for the answer
        If answerE.FirstChild Is Nothing OrElse answerE.FirstChild.NodeType <> XmlNodeType.Text Then
            answerE.AppendChild(SelectedGame.XML.CreateTextNode(value))
        Else
            answerE.FirstChild.Value = value
        End If
    End Sub

    'Recalculates all points for the answers that have points
    Public Sub RecalculateDoubles()
        Dim a As XmlElement
        ' Each answer with a Points attribute gets a fresh wrapper and has its own Answer written
        ' back, re-running grading. In document order, a double down sees earlier answers already
        ' recalculated.
        For Each a In team.SelectNodes("Answer")
            If a.GetAttribute("Points").Length > 0 Then
                Dim tmp As New BrilaLin.Answer(team, a)
                tmp.Answer = tmp.Answer
            End If
        Next
    End Sub
    Public Function GetGameScore(ByVal CurrentQuestionID As String) As Integer
        Dim total As Integer = 0
        ' An empty ID gives 0.
        If CurrentQuestionID = "" Then Return 0
        For Each a As XmlElement In team.SelectNodes("Answer")
            ' Only answers whose question ranks at or before the current one in Questions count.
            If Questions(a.GetAttribute("QuestionID")) <= Questions(CurrentQuestionID) Then
                Dim tmp As New BrilaLin.Answer(team, a)
                total += tmp.Points + tmp.Bonus
            End If
        Next
        Return total
    End Function

    Public Function GetRoundScore(ByVal QuestionsInRound As Collection, Optional ByVal CurrentQuestionID As String = Nothing) As Integer
        ' An empty ID is treated as omitted, so every answer in the round counts; otherwise
        ' answers after the current question are left out.
        If CurrentQuestionID = "" Then CurrentQuestionID = Nothing
        Dim total As Integer = 0
        For Each a As XmlElement In team.SelectNodes("Answer")
            If QuestionsInRound.Contains(a.GetAttribute("QuestionID")) Then
                If CurrentQuestionID Is Nothing OrElse Questions(a.GetAttribute("QuestionID")) <= Questions(CurrentQuestionID) Then
                    Dim tmp As New BrilaLin.Answer(team, a)
                    total += tmp.Points + tmp.Bonus
                End If
            End If
        Next
        Return total
    End Function
End Class
