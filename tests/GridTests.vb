Imports Spielerliste

''' <summary>
''' The rules of a team grid (DGV_CellValueChanged) as a user meets them: a cell is made current and
''' its check box changed. Columns: 1 Spieler, 2 Reserve, 4 Captain, 5 Torwart.
''' </summary>
Public Class GridTests
    ''' <summary>
    ''' Column indices of the team grid. Column 3 holds the shirt number and column 6 the surname.
    ''' </summary>
    Private Const C_SPIELER As Integer = 1
    Private Const C_RESERVE As Integer = 2
    Private Const C_CAPTAIN As Integer = 4
    Private Const C_TORWART As Integer = 5

    ''' <summary>
    ''' The home grid of a shown MainForm with three players, none checked.
    ''' </summary>
    Private Shared Function NewGrid() As DataGridView
        Dim dgv = ShowMainForm().DataGridView_Heim
        AddPlayers(dgv, New ClsXmlSpieler With {.Nachname = "Alpha"}, New ClsXmlSpieler With {.Nachname = "Beta"},
            New ClsXmlSpieler With {.Nachname = "Gamma"})
        Return dgv
    End Function

    Private Shared Sub Check(dgv As DataGridView, intRow As Integer, intCol As Integer, Optional blnValue As Boolean = True)
        ' Makes the cell current first, as a click would, and then changes its value, which raises
        ' DGV_CellValueChanged.
        dgv.CurrentCell = dgv.Rows(intRow).Cells(intCol)
        dgv.CurrentCell.Value = blnValue
    End Sub

    Private Shared Function Column(dgv As DataGridView, intCol As Integer) As Boolean()
        ' Reads rows 0 to 2. CBool turns a never-set cell into False.
        Return {0, 1, 2}.Select(Function(r) CBool(dgv.Rows(r).Cells(intCol).Value)).ToArray()
    End Function

    <Fact>
    Sub SpielerAndReserveExcludeEachOther()
        Dim dgv = NewGrid()

        Check(dgv, 0, C_RESERVE)
        Check(dgv, 0, C_SPIELER)
        ' Checking Spieler after Reserve clears Reserve, and the next step shows the reverse.
        Assert.Equal({True, False}, {dgv.Rows(0).Cells(C_SPIELER).Value, dgv.Rows(0).Cells(C_RESERVE).Value})
        Check(dgv, 0, C_RESERVE)
        Assert.Equal({False, True}, {dgv.Rows(0).Cells(C_SPIELER).Value, dgv.Rows(0).Cells(C_RESERVE).Value})
        dgv.FindForm().Hide()
    End Sub

    <Fact>
    Sub CheckingCaptainClearsTheOthers()
        Dim dgv = NewGrid()

        Check(dgv, 0, C_CAPTAIN)
        Check(dgv, 2, C_CAPTAIN)

        Assert.Equal({False, False, True}, Column(dgv, C_CAPTAIN))
        dgv.FindForm().Hide()
    End Sub

    <Fact>
    Sub SecondStartingKeeperMovesToReserve()
        Dim dgv = NewGrid()
        Check(dgv, 0, C_SPIELER)
        Check(dgv, 0, C_TORWART)

        Check(dgv, 1, C_SPIELER)
        Check(dgv, 1, C_TORWART)
        ' Row 0 was a starting keeper. Once row 1 is a starter and a keeper too, row 1 stays a
        ' starter and row 0 moves to the substitutes.
        Assert.Equal({False, True, False}, Column(dgv, C_SPIELER))
        Assert.Equal({True, False, False}, Column(dgv, C_RESERVE))
        ' A keeper among the substitutes who becomes a starter moves the starting keeper out.
        Check(dgv, 2, C_TORWART)
        Check(dgv, 2, C_SPIELER)
        ' Row 2 was made a keeper while in neither list. As a starter it pushes row 1 into the
        ' substitutes, and row 0 stays there.
        Assert.Equal({False, False, True}, Column(dgv, C_SPIELER))
        Assert.Equal({True, True, False}, Column(dgv, C_RESERVE))
        dgv.FindForm().Hide()
    End Sub

    <Fact>
    Sub DeletePlayerRemovesCurrentRow()
        Dim dgv = NewGrid()
        ' Row 1 (Beta) is made current through its surname cell, and the delete button acts on
        ' that current row.
        dgv.CurrentCell = dgv.Rows(1).Cells(6)

        CType(dgv.FindForm(), MainForm).CmdDelPlayerHeim.PerformClick()

        Assert.Equal({"Alpha", "Gamma"}, dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(6).Value)))
        dgv.FindForm().Hide()
    End Sub

    <Fact>
    Sub DeletePlayerOnEmptyGridRemovesNothingAndEndsInit()
        Dim frm = ShowMainForm()

        frm.CmdDelPlayerHeim.PerformClick()

        ' With no rows, the delete removes nothing and leaves blnInit False.
        Assert.Equal(0, CType(frm.DataGridView_Heim.DataSource, BindingSource).Count)
        Assert.False(CallPrivate(frm, "blnInit"))
        frm.Hide()
    End Sub
End Class
