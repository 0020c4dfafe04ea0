Namespace My.Resources

    ''' <summary>
    ''' The images of My\Resources\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SelbeNor.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property ADD_RECORD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ADD_RECORD", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property About() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("About", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Add_user() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Add_user", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Alarm() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Alarm", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Apartment() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Apartment", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Apartment_Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Apartment_Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Apartment_View() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Apartment_View", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Archive() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Archive", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BALL_GREEN_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BALL_GREEN_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BALL_RED_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BALL_RED_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Battery_50() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Battery_50", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Blur() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Blur", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BookBlue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BookBlue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Book_Purple() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Book_Purple", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Books() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Books", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Books1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Books1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BorderInside() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BorderInside", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Box() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Box", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Brightness() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Brightness", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Budget_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Budget_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Budget_Information() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Budget_Information", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bullets() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Bullets", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CALCULATOR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CALCULATOR", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CHECK_DOCUMENT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CHECK_DOCUMENT", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COMMUNICATION() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("COMMUNICATION", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COMMUNICATION1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("COMMUNICATION1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Calendar() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Calendar", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Calendar_User() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Calendar_User", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Camera() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Camera", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChartArea() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChartArea", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Chart_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Chart_3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Chart_Combination() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Chart_Combination", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Chart_Pie() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Chart_Pie", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Clipboard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Clipboard", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Clock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Clock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Clock1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Clock1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Control_Check_Box() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Control_Check_Box", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DELETE_USER_11() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DELETE_USER_11", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DIAGRAM_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DIAGRAM_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DOCUMENT_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DOCUMENT_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DOCUMENT_11() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DOCUMENT_11", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Database1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Database1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Database_Connections_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Database_Connections_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Database_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Database_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Date_Time() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Date_Time", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DelegateFriend() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DelegateFriend", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete_Red() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete_Red", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dev_Build() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Dev_Build", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Email() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Email", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Email_Merge() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Email_Merge", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Entry() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Entry", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Expenses1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Expenses1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Family() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Family", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Field1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Field1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property File_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("File_3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Files_Show_All() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Files_Show_All", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Filter_Open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Filter_Open", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Find() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Find", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Find1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Find1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Find_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Find_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Flag() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Flag", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FlagGreen99() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FlagGreen99", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Flip() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Flip", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folders() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folders", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GPS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GPS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GanttChart_Wizard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GanttChart_Wizard", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Group() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Group", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Highlighter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Highlighter", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hourglass1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hourglass1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property House_21() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("House_21", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property INFORMATIONS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("INFORMATIONS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Import_CSV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Import_CSV", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Import_Text() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Import_Text", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Insert() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Insert", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Internet_Link() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Internet_Link", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Intersection() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Intersection", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Item_Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Item_Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Item_Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Item_Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Key_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Key_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Link() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Link", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Link1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Link1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Mail_New() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Mail_New", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Mail_Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Mail_Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Mailing_Envelopes() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Mailing_Envelopes", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Manager_Cog() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Manager_Cog", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Manager_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Manager_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Memory_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Memory_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Milestone() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Milestone", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Minus() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Minus", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Mobile_Phone() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Mobile_Phone", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NEW_FILES() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NEW_FILES", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NetworkComputeEdit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NetworkComputeEdit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Network_Printer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Network_Printer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Network_Printer_Tick() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Network_Printer_Tick", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property News() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("News", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property News1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("News1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Next_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Next_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NotebookDetails() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NotebookDetails", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PC() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PC", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PREVIOUS_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PREVIOUS_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PROCESSING_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PROCESSING_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paste() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Paste", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Phone1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Phone1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Plus() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Plus", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Print() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Print", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Print_All_Pages() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Print_All_Pages", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProjectTask_Error() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ProjectTask_Error", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PropertyFriend() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PropertyFriend", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PropertyFriend1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PropertyFriend1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Push_Pin_Blue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Push_Pin_Blue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RESOURCES() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RESOURCES", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Receipt_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Receipt_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Receipt_New() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Receipt_New", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh_All() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh_All", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Remove() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Remove", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Report_21() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Report_21", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property STREET_LAMP() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("STREET_LAMP", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ScrollingSynchronous() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ScrollingSynchronous", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Security() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Security", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Setting() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Setting", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Settings() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Settings", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Site_Map() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Site_Map", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StructureFriend() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StructureFriend", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Summary1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Summary1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Summary2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Summary2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Task_Schedule() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Task_Schedule", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tax1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tax1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Telephone() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Telephone", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TimeSheet() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TimeSheet", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TouchMode() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TouchMode", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Touch_Mode() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Touch_Mode", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Transfer_Pause() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Transfer_Pause", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Transitions() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Transitions", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeView() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeView", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property USER_GROUP_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("USER_GROUP_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Undo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Undo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property User_6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_6", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property User_Blue_Search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_Blue_Search", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property User_Green_Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_Green_Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property User_Green_Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_Green_Delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property User_Green_Details() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_Green_Details", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property User_Green_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_Green_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property User_Red_Details() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_Red_Details", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property User_Yellow_View() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_Yellow_View", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Users() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Users", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UsersAdd1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UsersAdd1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Users_Details_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Users_Details_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Users_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Users_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Users_Error_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Users_Error_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wizard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Wizard", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wizard1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Wizard1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Women_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Women_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Work1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Work1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Workflow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Workflow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Workgroup() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Workgroup", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property XML_CData() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("XML_CData", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_DB_Next() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_DB_Next", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Database_Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Database_Delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Delete_Red() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Delete_Red", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Document_Search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Document_Search", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Exit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Exit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Flag_Blue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Flag_Blue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Flag_Green() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Flag_Green", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Flag_Red() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Flag_Red", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Flag_Yellow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Flag_Yellow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Folder_Open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Folder_Open", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Information() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Information", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Item_Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Item_Delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Lady() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Lady", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Mail() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Mail", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Network_Connection() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Network_Connection", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Pencil_Colored() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Pencil_Colored", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Tab_Sheet_Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Tab_Sheet_Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32_Write_Letter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_32_Write_Letter", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Assembly() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Assembly", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Error() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Error", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Event() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Event", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Exit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Exit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _New() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_New", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property aaShadedBackground() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aaShadedBackground", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dbTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dbTable", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mm_Back() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mm_Back", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mm_Forward() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mm_Forward", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
