' Stand-in for the commercial banded report engine, written from the calls of SK0210's report:
' the sections and controls that its layout holds, with the members that the report sets.

''' <summary>A band of the report. Run sets its bound controls, raises Format and prints it.</summary>
Public MustInherit Class Section
    Public Event Format(ByVal sender As Object, ByVal e As EventArgs)

    Public Property Name As String = ""
    Public Property Visible As Boolean = True
    Public Property Height As Single
    Public Property BackColor As System.Drawing.Color = System.Drawing.Color.Empty
    Public ReadOnly Controls As New List(Of ReportControl)
    Friend Report As ActiveReport

    ''' <summary>Adds a bookmark to the report's Document, each text once.</summary>
    Public Sub AddBookmark(ByVal text As String)
        If Not Report.Document.Bookmarks.Contains(text) Then Report.Document.Bookmarks.Add(text)
    End Sub

    Friend Sub OnFormat()
        RaiseEvent Format(Me, EventArgs.Empty)
    End Sub
End Class

Public Class ReportHeader
    Inherits Section
End Class

Public Class PageHeader
    Inherits Section
End Class

''' <summary>Opens a group; the group breaks when the value of its DataField changes.</summary>
Public Class GroupHeader
    Inherits Section
    Public Property DataField As String = ""
End Class

Public Class Detail
    Inherits Section
End Class

Public Class GroupFooter
    Inherits Section
End Class

Public Class PageFooter
    Inherits Section
End Class

Public Class ReportFooter
    Inherits Section
End Class

''' <summary>A control of a section; one with a DataField shows that field's value.</summary>
Public MustInherit Class ReportControl
    Public Property Name As String = ""
    Public Property Text As String = ""
    Public Property Visible As Boolean = True
    Public Property Left As Single
    Public Property DataField As String = ""
End Class

Public Class Label
    Inherits ReportControl
End Class

Public Class Line
    Inherits ReportControl
End Class

Public Enum SummaryRunning
    None
    All
End Enum

''' <summary>
''' A text box. With a SummaryGroup it shows the sum of its DataField over that group so far, in
''' OutputFormat.
''' </summary>
Public Class TextBox
    Inherits ReportControl
    Public Property SummaryRunning As SummaryRunning
    Public Property SummaryGroup As String = ""
    Public Property OutputFormat As String = ""
    Friend Sum As Decimal
End Class
