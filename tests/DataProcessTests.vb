''' <summary>
''' DataProcess between arrays and a DataGridView: writing a block into a grid that has no
''' columns yet, and reading an integer column back.
''' </summary>
Module DataProcessTests
    Public Sub BlockIsWrittenAndIntegersReadBack()
        Using g As New DataGridView()
            Dim a(,) As Double = {{1, 2}, {3, 4}}
            DataProcess.DGVWrite(a, g, False, 0)
            Check.Equal("1 2 3 4", g.Rows(0).Cells(0).Value & " " & g.Rows(0).Cells(1).Value & " " & g.Rows(1).Cells(0).Value & " " & g.Rows(1).Cells(1).Value, "written block")
            ' The grid's empty new row ends the count; the two filled rows are read.
            Check.Equal("1 3", String.Join(" ", DataProcess.DGVReadI(g, 0)), "integers read")
        End Using
    End Sub
End Module
