Namespace My.Resources

    ' The resources that frmFinishGoodData and frmFinishGoodData_edit read: the paths (below the
    ' program folder) of the list's toolbar and month icons, and the edit form's help text.
    Partial Module Resources
        Friend ReadOnly Property resImageToolbar_FileNew() As String
            Get
                Return "\Images\Toolbar\FileNew.png"
            End Get
        End Property
        Friend ReadOnly Property resImageToolbar_FileCopy() As String
            Get
                Return "\Images\Toolbar\FileCopy.png"
            End Get
        End Property
        Friend ReadOnly Property resImageToolbar_FileEdit() As String
            Get
                Return "\Images\Toolbar\FileEdit.png"
            End Get
        End Property
        Friend ReadOnly Property resImageToolbar_FileDelete() As String
            Get
                Return "\Images\Toolbar\FileDelete.png"
            End Get
        End Property
        Friend ReadOnly Property resImageToolbar_Filter() As String
            Get
                Return "\Images\Toolbar\Filter.png"
            End Get
        End Property
        Friend ReadOnly Property resImageToolbar_Check() As String
            Get
                Return "\Images\Toolbar\Check.png"
            End Get
        End Property
        Friend ReadOnly Property resImageToolbar_NotCheck() As String
            Get
                Return "\Images\Toolbar\NotCheck.png"
            End Get
        End Property
        Friend ReadOnly Property resImageToolbar_Print_1_() As String
            Get
                Return "\Images\Toolbar\Print(1).png"
            End Get
        End Property
        Friend ReadOnly Property resImageToobar_Print() As String
            Get
                Return "\Images\Toolbar\Print.png"
            End Get
        End Property
        Friend ReadOnly Property resImageToolbar_Excel() As String
            Get
                Return "\Images\Toolbar\Excel.png"
            End Get
        End Property
        Friend ReadOnly Property resHelpToLoad() As String
            Get
                Return "\Images\Toolbar\HelpToLoad.png"
            End Get
        End Property
        Friend ReadOnly Property resTableAdd() As String
            Get
                Return "\Images\Toolbar\TableAdd.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_01() As String
            Get
                Return "\Images\Month\01.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_02() As String
            Get
                Return "\Images\Month\02.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_03() As String
            Get
                Return "\Images\Month\03.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_04() As String
            Get
                Return "\Images\Month\04.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_05() As String
            Get
                Return "\Images\Month\05.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_06() As String
            Get
                Return "\Images\Month\06.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_07() As String
            Get
                Return "\Images\Month\07.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_08() As String
            Get
                Return "\Images\Month\08.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_09() As String
            Get
                Return "\Images\Month\09.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_10() As String
            Get
                Return "\Images\Month\10.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_11() As String
            Get
                Return "\Images\Month\11.png"
            End Get
        End Property
        Friend ReadOnly Property resImageMonth_12() As String
            Get
                Return "\Images\Month\12.png"
            End Get
        End Property
        ''' <summary>The save keys of frmFinishGoodData_edit (OnSaveShortcut).</summary>
        Friend ReadOnly Property strHelpTips() As String
            Get
                Return "F7 : Save" & vbCrLf & "Ctrl + S : Save"
            End Get
        End Property
    End Module

End Namespace
