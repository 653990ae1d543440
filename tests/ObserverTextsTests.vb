Imports System.Windows.Forms
Imports atsobservercommon
Imports DevExpress.XtraGrid
Imports NUnit.Framework

<TestFixture>
Public Class ObserverTextsTests

    ' The table as Main.parseresfile leaves it: one text per id, in the language chosen at start.
    Private Shared Sub loadtable(name As String, ParamArray texts As String())
        ' The arguments come in pairs of id and text. An odd count would run past the end at
        ' texts(n + 1), and a repeated id keeps the later text.
        Dim table As New SortedList(Of Integer, String)
        For n As Integer = 0 To texts.Length - 1 Step 2
            table(CInt(texts(n))) = texts(n + 1)
        Next
        ' The table replaces any earlier table of the same name in the shared textresource.
        ats.textresource(name) = table
    End Sub

    <Test>
    Public Sub GetTextReadsTheLoadedTableAndGivesEmptyForWhatIsNotLoaded()
        loadtable("fTexts1", "1", "Save", "2", "Close")
        Assert.That(ats.GetText("fTexts1", 2), [Is].EqualTo("Close"))
        Assert.That(galvefen.GetText("fTexts1", 1), [Is].EqualTo("Save"))
        ' A missing id and a table that was never loaded both give an empty string.
        Assert.That(ats.GetText("fTexts1", 3), [Is].EqualTo(""))
        Assert.That(ats.GetText("common", 1), [Is].EqualTo(""))
    End Sub

    <Test>
    Public Sub LoadTextsAppliesTheDesignerDescriptionsOfTheFormAndItsControls()
        loadtable("fTexts2", "1", "Sign file", "2", "Certificate", "3", "Signing", "5", "End only|Exclude root|Whole chain", "6", "Time|File")
        ' Descriptions have the form "kind|id", while SkinText and SkinTextCenter hold just "|id".
        ' Ids 1 and 3 have texts here; id 4 does not.
        Using form As New telmevia.fSkin With {.Name = "fTexts2", .AccessibleDescription = "text|1", .SkinText = "|3", .SkinTextCenter = "|4"}
            Dim panel As New Panel
            Dim label As New Label With {.Text = "Label1", .AccessibleDescription = "text|2"}
            Dim unknown As New Label With {.Text = "Label2", .AccessibleDescription = "text|9"}
            Dim combo As New telmevia.SkinComboBox
            combo.Properties.AccessibleDescription = "combo|5"
            combo.Properties.Items.Add("placeholder")
            Dim grid As New GridControl With {.AccessibleDescription = "listview|6"}
            Dim view As New Views.Grid.GridView
            view.Columns.AddRange({New Columns.GridColumn With {.Caption = "c0"}, New Columns.GridColumn With {.Caption = "c1"}, New Columns.GridColumn With {.Caption = "c2"}})
            grid.MainView = view
            panel.Controls.AddRange({label, combo, grid})
            form.Controls.AddRange({panel, unknown})

            ' LoadTexts reaches the label, combo and grid inside the panel as well as the form's
            ' direct children.
            ats.LoadTexts(form)

            Assert.That(form.Text, [Is].EqualTo("Sign file"))
            Assert.That(form.SkinText, [Is].EqualTo("Signing"))
            ' An id without text empties SkinTextCenter, whereas the label with the unknown id 9
            ' keeps its own text.
            Assert.That(form.SkinTextCenter, [Is].EqualTo(""))
            Assert.That(label.Text, [Is].EqualTo("Certificate"))
            Assert.That(unknown.Text, [Is].EqualTo("Label2"))
            ' A combo text is split at "|" and the parts replace the existing items. A listview
            ' text sets the column captions in order, and a column beyond the last part keeps its
            ' caption.
            Assert.That(combo.Properties.Items, [Is].EqualTo({"End only", "Exclude root", "Whole chain"}))
            Assert.That(view.Columns.Select(Function(c) c.Caption), [Is].EqualTo({"Time", "File", "c2"}))
        End Using
    End Sub

End Class
