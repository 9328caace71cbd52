Namespace My.Resources

    ' The project's resources: what the code reads from My.Resources, with the values the code around each use implies.
    Friend Module Resources
        ' The strings that frmContact_edit reads: the icon paths (below the program folder), the mode names
        ' that frmContact sets in mOperation, the Contact columns that AppServices.ContactRefresher loads,
        ' and the dialog's texts and messages.
        Friend ReadOnly Property contact_edit_loadbinary1_0() As String
            Get
                Return "\Resources\Images\saveX.gif"
            End Get
        End Property
        ''' <summary>
        ''' The cancel icon sits beside the save icon in \Resources\Images, while the Language class
        ''' keeps frmDepartment's icons directly in \Resources, so moving one folder leaves the
        ''' other set's paths as they are.
        ''' </summary>
        Friend ReadOnly Property contact_edit_loadbinary2_0() As String
            Get
                Return "\Resources\Images\canceX.gif"
            End Get
        End Property
        ''' <summary>
        ''' "New" is also returned by case4_0, case4_4 and case29, "Edit" by case5_0, and "View" by
        ''' case6_0; each is a separate property, so renaming a mode means changing every copy or
        ''' the copies stop agreeing.
        ''' </summary>
        Friend ReadOnly Property contact_edit_case1_0() As String
            Get
                Return "New"
            End Get
        End Property
        ''' <summary>
        ''' Each mode here is paired with a text built as mode plus " contact": case1_1 "New
        ''' contact", case2_7 "Edit contact", case3_7 "View contact".
        ''' </summary>
        Friend ReadOnly Property contact_edit_case1_1() As String
            Get
                Return "New contact"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case2_0() As String
            Get
                Return "Edit"
            End Get
        End Property
        ''' <summary>
        ''' The Edit group (case2_1 to case2_6), the View group (case3_1 to case3_6) and the runs
        ''' case12 to case17 and case20 to case25 all repeat the same six Contact column names in
        ''' the same order, so a column rename must be made in all four places.
        ''' </summary>
        Friend ReadOnly Property contact_edit_case2_1() As String
            Get
                Return "ContactName"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case2_2() As String
            Get
                Return "ContactPersonMethod"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case2_3() As String
            Get
                Return "Address"
            End Get
        End Property
        ''' <summary>
        ''' The capital M in "ReMark" appears in every copy of this column name, so any new copy
        ''' must use the same spelling.
        ''' </summary>
        Friend ReadOnly Property contact_edit_case2_4() As String
            Get
                Return "ReMark"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case2_5() As String
            Get
                Return "Receivable"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case2_6() As String
            Get
                Return "Payable"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case2_7() As String
            Get
                Return "Edit contact"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case3_0() As String
            Get
                Return "View"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case3_1() As String
            Get
                Return "ContactName"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case3_2() As String
            Get
                Return "ContactPersonMethod"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case3_3() As String
            Get
                Return "Address"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case3_4() As String
            Get
                Return "ReMark"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case3_5() As String
            Get
                Return "Receivable"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case3_6() As String
            Get
                Return "Payable"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case3_7() As String
            Get
                Return "View contact"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case4_0() As String
            Get
                Return "New"
            End Get
        End Property
        ''' <summary>
        ''' case4_2 and case31 hold this same text, so changing the empty-name message in only one
        ''' place leaves the others showing the old wording.
        ''' </summary>
        Friend ReadOnly Property contact_edit_case4_1() As String
            Get
                Return "Enter the contact's name."
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case4_2() As String
            Get
                Return "Enter the contact's name."
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case4_3() As String
            Get
                ' The doubled quote inside the VB literal yields a single " character, so the
                ' dialog shows: The contact's name may not contain ' or ". case32 holds the same
                ' text.
                Return "The contact's name may not contain ' or ""."
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case4_4() As String
            Get
                Return "New"
            End Get
        End Property
        ''' <summary>
        ''' case30 holds the same duplicate-name text.
        ''' </summary>
        Friend ReadOnly Property contact_edit_case4_5() As String
            Get
                Return "This contact already exists."
            End Get
        End Property
        ''' <summary>
        ''' The trailing space here and the leading space in case4_7 let the three parts join
        ''' without extra spacing; for example, "Contact " &amp; "A1" &amp; " added!" gives "Contact
        ''' A1 added!".
        ''' </summary>
        Friend ReadOnly Property contact_edit_case4_6() As String
            Get
                Return "Contact "
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case4_7() As String
            Get
                Return " added!"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case5_0() As String
            Get
                Return "Edit"
            End Get
        End Property
        ''' <summary>
        ''' This follows the same pattern as case4_6 and case4_7, with case5_2 closing it: "Contact
        ''' " &amp; "A1" &amp; " edited!" gives "Contact A1 edited!".
        ''' </summary>
        Friend ReadOnly Property contact_edit_case5_1() As String
            Get
                Return "Contact "
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case5_2() As String
            Get
                Return " edited!"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case6_0() As String
            Get
                Return "View"
            End Get
        End Property
        ''' <summary>
        ''' This starts with a dot, as do case19 ".AddDB" and case26 ".EditDB". Appending any of
        ''' them to a form name gives a Type.Member label, such as "frmContact_edit.AddDB", in the
        ''' same form as the "DatabaseHelper.InsertRecord" label that InsertRecord passes to
        ''' WriteLogEntry.
        ''' </summary>
        Friend ReadOnly Property contact_edit_case7() As String
            Get
                Return ".btnSave_Click"
            End Get
        End Property
        ''' <summary>
        ''' case9 holds this same "0". The text "0" is numeric, so an amount holding it meets the
        ''' rules that case10 and case11 state.
        ''' </summary>
        Friend ReadOnly Property contact_edit_case8() As String
            Get
                Return "0"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case9() As String
            Get
                Return "0"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case10() As String
            Get
                Return "The receivable amount must be a number."
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case11() As String
            Get
                Return "The payable amount must be a number."
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case12() As String
            Get
                Return "ContactName"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case13() As String
            Get
                Return "ContactPersonMethod"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case14() As String
            Get
                Return "Address"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case15() As String
            Get
                Return "ReMark"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case16() As String
            Get
                Return "Receivable"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case17() As String
            Get
                Return "Payable"
            End Get
        End Property
        ''' <summary>
        ''' CreateDate is in this run only, so the run from case12 to case18 names seven columns,
        ''' one more than the six in the run from case20 to case25.
        ''' </summary>
        Friend ReadOnly Property contact_edit_case18() As String
            Get
                Return "CreateDate"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case19() As String
            Get
                Return ".AddDB"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case20() As String
            Get
                Return "ContactName"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case21() As String
            Get
                Return "ContactPersonMethod"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case22() As String
            Get
                Return "Address"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case23() As String
            Get
                Return "ReMark"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case24() As String
            Get
                Return "Receivable"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case25() As String
            Get
                Return "Payable"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case26() As String
            Get
                Return ".EditDB"
            End Get
        End Property
        ''' <summary>
        ''' This is a single apostrophe. Inside a quoted SQL literal or DataColumn filter literal it
        ''' ends the text unless it is doubled, so 'A'B' would end after A.
        ''' </summary>
        Friend ReadOnly Property contact_edit_case27() As String
            Get
                Return "'"
            End Get
        End Property
        ''' <summary>
        ''' This is SendKeys notation: braces mark a named key, so {TAB} presses Tab rather than
        ''' typing the three letters.
        ''' </summary>
        Friend ReadOnly Property contact_edit_case28() As String
            Get
                Return "{TAB}"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case29() As String
            Get
                Return "New"
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case30() As String
            Get
                Return "This contact already exists."
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case31() As String
            Get
                Return "Enter the contact's name."
            End Get
        End Property
        Friend ReadOnly Property contact_edit_case32() As String
            Get
                Return "The contact's name may not contain ' or ""."
            End Get
        End Property

        ' The resources that frmFinishGoodData and frmFinishGoodData_edit read: the paths (below the
        ' program folder) of the list's toolbar and month icons, and the edit form's help text.
        Friend ReadOnly Property resImageToolbar_FileNew() As String
            Get
                ' Twelve images come from \Images\Toolbar, including resHelpToLoad and
                ' resTableAdd, whose names lack the resImageToolbar_ prefix.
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
        ''' <summary>
        ''' A VB identifier cannot hold parentheses, so the file Print(1).png is exposed under a
        ''' name that has underscores in their place.
        ''' </summary>
        Friend ReadOnly Property resImageToolbar_Print_1_() As String
            Get
                Return "\Images\Toolbar\Print(1).png"
            End Get
        End Property
        ''' <summary>
        ''' Print.png is a different file from Print(1).png above; both print images lie in the same
        ''' folder.
        ''' </summary>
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
        ''' <summary>
        ''' The twelve month images differ only in their two-digit file names, 01 to 12, so each
        ''' month number maps to one fixed path.
        ''' </summary>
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
                ' vbCrLf splits the text so that each save key appears on its own line: "F7 :
                ' Save", then "Ctrl + S : Save".
                Return "F7 : Save" & vbCrLf & "Ctrl + S : Save"
            End Get
        End Property

        ''' <summary>
        ''' The font of frmInventoryProfitData's labels and boxes (its sibling lists,
        ''' frmInventoryLossData and frmGoodTransferData, set Tahoma in the same places).
        ''' </summary>
        Friend ReadOnly Property FONT_NAME() As String
            Get
                ' frmInventoryLossData and frmGoodTransferData set Tahoma themselves, so changing
                ' this value changes only frmInventoryProfitData and leaves its sibling lists in
                ' the old font.
                Return "Tahoma"
            End Get
        End Property

        ''' <summary>
        ''' The font of frmOtherOutStockData's labels and boxes (its sibling list, frmOtherInStockData,
        ''' sets Tahoma in the same places).
        ''' </summary>
        Friend ReadOnly Property FontName() As String
            Get
                ' FONT_NAME above also holds "Tahoma" but is a separate property, so editing one
                ' leaves the forms that use the other unchanged.
                Return "Tahoma"
            End Get
        End Property
    End Module

    ''' <summary>frmContact_edit's control names, texts and font (the labels' texts follow the box beside each).</summary>
    Friend NotInheritable Class localizationRes
        ''' <summary>
        ''' The private constructor blocks New localizationRes(), so every member is reached through
        ''' the class name.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Msg_Font_method and First_fontName both return Tahoma; they are separate properties, so
        ''' each can be changed on its own.
        ''' </summary>
        Friend Shared ReadOnly Property Msg_Font_method() As String
            Get
                Return "Tahoma"
            End Get
        End Property
        Friend Shared ReadOnly Property First_fontName() As String
            Get
                Return "Tahoma"
            End Get
        End Property
        ''' <summary>
        ''' This and the other names below are control names, so each must equal the Name set in
        ''' frmContact_edit's designer; a control renamed only in the designer no longer matches its
        ''' string here.
        ''' </summary>
        Friend Shared ReadOnly Property Secondary_Ok_Btn() As String
            Get
                Return "btnSave"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Cancel_btn() As String
            Get
                Return "btnCancel"
            End Get
        End Property
        Friend Shared ReadOnly Property First_TabControl1() As String
            Get
                Return "TabControl1"
            End Get
        End Property
        Friend Shared ReadOnly Property First_TabPage1() As String
            Get
                Return "TabPage1"
            End Get
        End Property
        ''' <summary>
        ''' Secondary_frmContact_title returns the same "Contact" text, so the tab and the title
        ''' read alike until one of them changes.
        ''' </summary>
        Friend Shared ReadOnly Property First_TabPage_text() As String
            Get
                Return "Contact"
            End Get
        End Property
        Friend Shared ReadOnly Property First_GroupBox1() As String
            Get
                Return "GroupBox1"
            End Get
        End Property
        ''' <summary>
        ''' This is the caption of the group that holds the receivable and payable amounts,
        ''' dblReceivable and dblPayable.
        ''' </summary>
        Friend Shared ReadOnly Property Secondary_Cash_title() As String
            Get
                Return "Receivable and payable"
            End Get
        End Property
        Friend Shared ReadOnly Property First_ClsLabel_underLine1() As String
            Get
                Return "ClsLabel_underLine1"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Cust_Name() As String
            Get
                Return "Name"
            End Get
        End Property
        Friend Shared ReadOnly Property First_ClsLabel_underLine3() As String
            Get
                Return "ClsLabel_underLine3"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Cust_Method() As String
            Get
                Return "Contact person / phone"
            End Get
        End Property
        Friend Shared ReadOnly Property First_ClsLabel_underLine4() As String
            Get
                Return "ClsLabel_underLine4"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Cust_Person() As String
            Get
                Return "Address"
            End Get
        End Property
        Friend Shared ReadOnly Property First_ClsLabel_underLine5() As String
            Get
                Return "ClsLabel_underLine5"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Cust_Add() As String
            Get
                Return "Remark"
            End Get
        End Property
        Friend Shared ReadOnly Property First_ClsLabel_underLine6() As String
            Get
                Return "ClsLabel_underLine6"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Customer_Receivable_lbl() As String
            Get
                Return "Payable"
            End Get
        End Property
        Friend Shared ReadOnly Property First_ClsLabel_underLine7() As String
            Get
                Return "ClsLabel_underLine7"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Customer_Payable_lbl() As String
            Get
                Return "Receivable"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Customer_Receivable_txt1() As String
            Get
                Return "dblReceivable"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Customer_Payable_txt1() As String
            Get
                Return "dblPayable"
            End Get
        End Property
        ''' <summary>
        ''' These four box names each start with str, and the two amount boxes above start with dbl.
        ''' </summary>
        Friend Shared ReadOnly Property First_strCustomerName() As String
            Get
                Return "strContactUnitName"
            End Get
        End Property
        Friend Shared ReadOnly Property First_strPhone() As String
            Get
                Return "strContactPersonMethod"
            End Get
        End Property
        Friend Shared ReadOnly Property First_strAddress() As String
            Get
                Return "strAddress"
            End Get
        End Property
        Friend Shared ReadOnly Property First_strRemark() As String
            Get
                Return "strRemark"
            End Get
        End Property
        ''' <summary>
        ''' labelSave is paired with the text "Save" and labelCancel with "Cancel", each name
        ''' followed by its text in the next property.
        ''' </summary>
        Friend Shared ReadOnly Property Secondary_Save_lbl() As String
            Get
                Return "labelSave"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Save_lbl_text() As String
            Get
                Return "Save"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Cancel_lbl() As String
            Get
                Return "labelCancel"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_Cancel_lbl_text() As String
            Get
                Return "Cancel"
            End Get
        End Property
        ''' <summary>
        ''' This string equals the form's own class name, frmContact_edit.
        ''' </summary>
        Friend Shared ReadOnly Property First_frmContact_edit() As String
            Get
                Return "frmContact_edit"
            End Get
        End Property
        Friend Shared ReadOnly Property Secondary_frmContact_title() As String
            Get
                Return "Contact"
            End Get
        End Property
    End Class

    ''' <summary>frmDepartment's icon paths, font, messages and the column names its grid and menu read.</summary>
    Friend NotInheritable Class Language
        ''' <summary>
        ''' The private constructor lets Language be used only through its shared properties.
        ''' </summary>
        Private Sub New()
        End Sub
        Friend Shared ReadOnly Property Font_Name() As String
            Get
                Return "Tahoma"
            End Get
        End Property
        ''' <summary>
        ''' frmDepartment's four icons come straight from \Resources, a different folder from the
        ''' \Resources\Images used by frmContact_edit.
        ''' </summary>
        Friend Shared ReadOnly Property add_new() As String
            Get
                Return "\Resources\new.gif"
            End Get
        End Property
        Friend Shared ReadOnly Property Icon_Sua() As String
            Get
                Return "\Resources\edit.gif"
            End Get
        End Property
        Friend Shared ReadOnly Property Icon_Xoa() As String
            Get
                Return "\Resources\delete.gif"
            End Get
        End Property
        Friend Shared ReadOnly Property Export() As String
            Get
                Return "\Resources\excel.gif"
            End Get
        End Property
        ''' <summary>
        ''' The text before the colon is the same as Department_report's title.
        ''' </summary>
        Friend Shared ReadOnly Property Message_Loading_data_from_CSDL() As String
            Get
                Return "Danh mục bộ phận: đang tải dữ liệu từ CSDL"
            End Get
        End Property
        Friend Shared ReadOnly Property Message_You_do_not_allow_to_add() As String
            Get
                Return "Bạn không có quyền thêm bộ phận."
            End Get
        End Property
        Friend Shared ReadOnly Property Message_You_do_not_allow_to_edit() As String
            Get
                Return "Bạn không có quyền sửa bộ phận."
            End Get
        End Property
        Friend Shared ReadOnly Property Message_You_do_not_allow_to_delete() As String
            Get
                Return "Bạn không có quyền xóa bộ phận."
            End Get
        End Property
        ''' <summary>
        ''' The trailing space here, with Message_Are_you_sure_ starting at the question mark,
        ''' frames the department name: joining them around "A1" gives "Bạn muốn xóa bộ phận A1? Bạn
        ''' có chắc chắn không?".
        ''' </summary>
        Friend Shared ReadOnly Property Message_Do_you_want_to_remove_the_item() As String
            Get
                Return "Bạn muốn xóa bộ phận "
            End Get
        End Property
        Friend Shared ReadOnly Property Message_Are_you_sure_() As String
            Get
                Return "? Bạn có chắc chắn không?"
            End Get
        End Property
        ''' <summary>
        ''' The trailing space here, together with the leading space of Message_has_been_removed_,
        ''' frames the name: "Bộ phận " &amp; "A1" &amp; " đã bị xóa." gives "Bộ phận A1 đã bị
        ''' xóa.".
        ''' </summary>
        Friend Shared ReadOnly Property Message_The_item() As String
            Get
                Return "Bộ phận "
            End Get
        End Property
        Friend Shared ReadOnly Property Message_has_been_removed_() As String
            Get
                Return " đã bị xóa."
            End Get
        End Property
        Friend Shared ReadOnly Property Department_report() As String
            Get
                Return "Danh mục bộ phận"
            End Get
        End Property
        ''' <summary>
        ''' The value equals a field name, strDepartmentName, which BasedColumn can complete into a
        ''' row filter.
        ''' </summary>
        Friend Shared ReadOnly Property Variable_Name() As String
            Get
                Return "strDepartmentName"
            End Get
        End Property
        ''' <summary>
        ''' Column_Name, IsVisible and Column_Title are column names that are looked up by text, so
        ''' each string must match its column's name exactly.
        ''' </summary>
        Friend Shared ReadOnly Property Column_Name() As String
            Get
                Return "Column_Name"
            End Get
        End Property
        Friend Shared ReadOnly Property IsVisible() As String
            Get
                Return "IsVisible"
            End Get
        End Property
        Friend Shared ReadOnly Property Column_Title() As String
            Get
                Return "Column_Title"
            End Get
        End Property
        ''' <summary>
        ''' The filter is left open at the quote: BasedColumn &amp; "strDepartmentName" &amp; "'"
        ''' gives "Column_Name = 'strDepartmentName'". A value that holds an apostrophe must have it
        ''' doubled first, or the literal ends early.
        ''' </summary>
        Friend Shared ReadOnly Property BasedColumn() As String
            Get
                Return "Column_Name = '"
            End Get
        End Property
    End Class

    ''' <summary>The font that frmPurchaseData_filter's designer sets on its controls.</summary>
    Friend NotInheritable Class Resource
        ''' <summary>
        ''' This Tahoma value is independent of every other font property in this file; changing it
        ''' affects only this filter form.
        ''' </summary>
        Friend Shared ReadOnly Property strSysF() As String
            Get
                Return "Tahoma"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The font and the button image paths (under the program folder) of frmStockInOutDetail_filter:
    ''' save, leave, and the buttons that open a picker window.
    ''' </summary>
    Friend NotInheritable Class StringResource
        ''' <summary>
        ''' This is the same Tahoma as the other font properties in this file, but it is its own
        ''' property.
        ''' </summary>
        Friend Shared ReadOnly Property 字型_Font() As String
            Get
                Return "Tahoma"
            End Get
        End Property
        ''' <summary>
        ''' When both are joined to the program folder, this path and the strings class's
        ''' "/Images/save.png" name the same file, because Windows accepts / and \ alike as
        ''' separators; the cancel path relates to "/Images/cancel.png" the same way.
        ''' </summary>
        Friend Shared ReadOnly Property 檔名_保存件() As String
            Get
                Return "\Images\save.png"
            End Get
        End Property
        Friend Shared ReadOnly Property 檔名_離開件() As String
            Get
                Return "\Images\cancel.png"
            End Get
        End Property
        ''' <summary>
        ''' One image, search.png, serves every button of this form that opens a picker window.
        ''' </summary>
        Friend Shared ReadOnly Property 檔名_開窗件() As String
            Get
                Return "\Images\search.png"
            End Get
        End Property
    End Class

End Namespace
