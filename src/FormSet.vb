''' <summary>
''' The right-click menus of both grids. Each item hands the grid that its menu was opened on to
''' the form's grid routines: ContextMenuStrip2 belongs to DataGridView1 and ContextMenuStrip3 to
''' DataGridView2.
''' </summary>
Module FormSet

    ''' <summary>
    ''' The grid whose menu opened last, set by Form_cloA's ContextMenuStrip_Opening.
    ''' </summary>
    Public MenuGrid As DataGridView

    Sub copy_menu()
        Form_cloA.GridCpy(MenuGrid)
    End Sub

    Sub Paste_menu()
        Form_cloA.GridPastKAI(MenuGrid)
    End Sub

    Sub SetDele_menu()
        Form_cloA.GridDelete(MenuGrid)
    End Sub

    Sub Dele_menu()
        Form_cloA.GridAllDelete(MenuGrid)
    End Sub

    Sub Gyoin_menu()
        Form_cloA.GridInsrt(MenuGrid)
    End Sub

    Sub GyoDele_menu()
        Form_cloA.GridGyoDel(MenuGrid)
    End Sub
End Module
