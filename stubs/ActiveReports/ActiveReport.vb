' Stand-in for the commercial banded report engine, written from the calls of SK0210's report:
' it loads the embedded layout, fetches rows, breaks groups and prints each section as one text
' line into Document. It has no pages and draws nothing.

''' <summary>
''' A report: the sections of its layout, the unbound fields and the Document that Run prints.
''' </summary>
Public Class ActiveReport

    Public Class FetchEventArgs
        Inherits EventArgs
        Public EOF As Boolean = True
    End Class

    Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
    Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

    ''' <summary>The sections by name, in layout order.</summary>
    Public ReadOnly Sections As New Collection
    Public ReadOnly Fields As New FieldCollection
    Public ReadOnly Document As New Document

    ''' <summary>
    ''' Builds the sections and their controls from the XML layout embedded in the type's assembly.
    ''' Each element names the class, each attribute a property.
    ''' </summary>
    Public Sub LoadLayout(ByVal type As Type, ByVal resourceName As String)
        Dim xdoc As XDocument
        Using stream = type.Assembly.GetManifestResourceStream(resourceName)
            xdoc = XDocument.Load(stream)
        End Using
        For Each xSection In xdoc.Root.Elements
            Dim objSection As Section = fncCreate(xSection)
            objSection.Report = Me
            For Each xControl In xSection.Elements
                objSection.Controls.Add(fncCreate(xControl))
            Next
            Sections.Add(objSection, objSection.Name)
        Next
    End Sub

    Private Shared Function fncCreate(ByVal element As XElement) As Object
        Dim obj As Object = Activator.CreateInstance(Type.GetType(GetType(Section).Namespace & "." & element.Name.LocalName, True))
        For Each attr In element.Attributes
            Dim prop As PropertyInfo = obj.GetType.GetProperty(attr.Name.LocalName)
            prop.SetValue(obj, Convert.ChangeType(attr.Value, prop.PropertyType, CultureInfo.InvariantCulture))
        Next
        Return obj
    End Function

    ''' <summary>
    ''' Raises DataInitialize, then FetchData until EOF. A change in a group header's DataField
    ''' closes that group and every group inside it (footers innermost first) and opens them again.
    ''' </summary>
    Public Sub Run()
        Dim lstSections As List(Of Section) = Sections.Cast(Of Section).ToList
        Dim lstHeaders = lstSections.OfType(Of GroupHeader).ToList
        Dim lstFooters = lstSections.OfType(Of GroupFooter).Reverse.ToList
        Dim lstSums = lstSections.SelectMany(Function(s) s.Controls).OfType(Of TextBox).Where(Function(t) t.SummaryGroup <> "").ToList
        Dim prev() As Object = Nothing

        RaiseEvent DataInitialize(Me, EventArgs.Empty)
        lstSections.OfType(Of ReportHeader).ToList.ForEach(AddressOf subPrint)
        lstSections.OfType(Of PageHeader).ToList.ForEach(AddressOf subPrint)
        Do
            Dim eArgs As New FetchEventArgs
            RaiseEvent FetchData(Me, eArgs)
            If eArgs.EOF Then Exit Do
            Dim values() As Object = lstHeaders.Select(Function(h) Fields(h.DataField).Value).ToArray
            Dim level As Integer = 0
            If prev IsNot Nothing Then
                level = Enumerable.Range(0, values.Length).FirstOrDefault(Function(k) Not Equals(values(k), prev(k)), values.Length)
                For k = lstHeaders.Count - 1 To level Step -1
                    subPrint(lstFooters(k))
                Next
            End If
            For k = level To lstHeaders.Count - 1
                Dim objHeader = lstHeaders(k)
                lstSums.Where(Function(t) t.SummaryGroup = objHeader.Name).ToList.ForEach(Sub(t) t.Sum = 0)
                subPrint(objHeader)
            Next
            For Each t In lstSums
                t.Sum += Convert.ToDecimal(Fields(t.DataField).Value)
            Next
            lstSections.OfType(Of Detail).ToList.ForEach(AddressOf subPrint)
            prev = values
        Loop
        For k = If(prev Is Nothing, -1, lstHeaders.Count - 1) To 0 Step -1
            subPrint(lstFooters(k))
        Next
        lstSections.OfType(Of PageFooter).ToList.ForEach(AddressOf subPrint)
        lstSections.OfType(Of ReportFooter).ToList.ForEach(AddressOf subPrint)
    End Sub

    ''' <summary>
    ''' Fills the bound controls, raises Format, then prints the section if it shows anything.
    ''' </summary>
    Private Sub subPrint(ByVal objSection As Section)
        For Each c In objSection.Controls.Where(Function(x) x.DataField <> "")
            Dim t = TryCast(c, TextBox)
            If t IsNot Nothing AndAlso t.SummaryGroup <> "" Then
                c.Text = Format(t.Sum, t.OutputFormat)
            Else
                c.Text = Convert.ToString(Fields(c.DataField).Value)
            End If
        Next
        objSection.OnFormat()
        Dim texts = objSection.Controls.Where(Function(x) x.Visible).Select(Function(x) x.Text).ToList
        If objSection.Visible AndAlso texts.Count > 0 Then
            texts.Insert(0, objSection.Name & If(objSection.BackColor.IsEmpty, "", "*"))
            Document.Lines.Add(String.Join(" | ", texts))
        End If
    End Sub
End Class

''' <summary>What Run printed: one line per printed section, and the bookmarks in first order.</summary>
Public Class Document
    Public ReadOnly Lines As New List(Of String)
    Public ReadOnly Bookmarks As New List(Of String)
End Class

Public Class Field
    Public Value As Object
End Class

Public Class FieldCollection
    Private ReadOnly mdicFields As New Dictionary(Of String, Field)

    Public Sub Add(ByVal name As String)
        mdicFields.Add(name, New Field)
    End Sub

    Default Public ReadOnly Property Item(ByVal name As String) As Field
        Get
            Return mdicFields(name)
        End Get
    End Property
End Class
