' Holds the shared state of a drawing program: a table of open documents, each with pages whose
' arrays of objects, labels, links, styles, shapes and scripts sit beside count and dimension
' fields. It also keeps editing mode bits, selection, undo and find state, and the constants that
' give those integers meaning. Because these are module fields, every form reads and writes the
' same single copy. The working code falls into two groups. PopulateMemResString loads a language
' file into memresstring and language_section_pointer, which LoadResString then searches, so the
' loader must run first; the library-window helpers move library objects through copy_buffer and
' zcopy_count, with CreateArrayFromSelection picking places from library_object_pointer,
' CutSelection filling the buffer and PasteSelection writing it back and pushing an undo step.
Imports System.Drawing.Drawing2D

Namespace NetpadPro
''' <summary>
''' A Module's members are shared without any instance, and inside the namespace they can be named
''' without the Module1 prefix, so code there can use doc or copy_buffer directly. Each field starts
''' at its type's default (0, False or Nothing) unless it has an initializer, as maxretries and
''' several library window fields do.
''' </summary>
Public Module Module1
    ''' <summary>
    ''' True while an AsyncMsgFrm is open (set by AsyncMsgFrm.GetInstance, cleared when it is disposed).
    ''' </summary>
    Public AsyncMsgMonitoring As Boolean
    ''' <summary>
    ''' Label types for LinksTableFrm.ProcessTable: a notepad label lists link types; a picture-number
    ''' label placed N, S, E, W or centre lists the compass positions. 0 matches neither.
    ''' </summary>
    Public Const clNotepadLabel As Integer = 1
    Public Const lb_PicNum_col_NS_EW_sc As Integer = 2

    Public Const reg_top = "netpadpro"
    Public frame1bitmap As Bitmap
    Public frame1graphics As Graphics
    ''' <summary>
    ''' All three names take the As Single that follows the list, since in VB.NET an As clause
    ''' applies to every name before it; the same holds for the other comma lists below, such as
    ''' argn and pop_index, or desired_left and desired_top.
    ''' </summary>
    Public fgDpiX, fgDpiY, dpi_adjustment As Single
    Public saved_type_for_unidragdrop As Integer
    Public ObjLib_Flist() As String
    Public Objlib_Flist_count As Integer
    Public lib_folder As String
    Public ftpstatus As Boolean
    Public ftp_mode As Integer
    ''' <summary>
    ''' Number of lines PopulateMemResString read from the language file; it is also the upper bound
    ''' of memresstring and the last line LoadResString scans.
    ''' </summary>
    Public resource_lines As Integer
    Public grid_on As Boolean
    ''' <summary>
    ''' Language code that PopulateMemResString puts in front of ".lan": with lang set to "fr" it
    ''' looks for fr.lan in the program's base directory, and falls back to en.lan when that file is
    ''' absent.
    ''' </summary>
    Public lang As String
    Public renationalise_form As Boolean
    Public glburl As String
    Public splash_time As Integer 'max number of ticks to display the splash screen whatever the hosts age
    ''' <summary>
    ''' Lines of the language file, 1-based: PopulateMemResString stores file line n at index n, so
    ''' index 0 stays unused and a section pointer of 0 can never be a real header line.
    ''' </summary>
    Public memresstring() As String
    Public percnt As Integer
    Public show_linknodes As Boolean
    Public label_action As Integer
    Public enable_setup_form As Boolean
    Public pan_direction As Boolean
    Public Structure toolset_struct
        Public name As String
        Public tool() As tool_struct
        Public tool_count As Integer
    End Structure
    Public Structure tool_struct
        Public command As String
        Public display As String
        Public automin As Boolean
        Public multiple As Boolean
    End Structure
    ''' <summary>
    ''' The tag constants are bit values combined with Or in one Integer: 1, 2, 4, 8 and so on up to
    ''' 128 are single bits, while tag5_vbb's 5 is 1 Or 4 and so overlaps tag1_bb. Example: tag1_bb
    ''' Or tag16_shape gives 17; (17 And tag16_shape) &lt;&gt; 0 is True, (17 And tag8_hbb) is 0,
    ''' and (17 And tag5_vbb) &lt;&gt; 0 is also True because 17 And 5 = 1.
    ''' </summary>
    Public Const tag1_bb As Integer = 1
    Public Const tag2_linknode As Integer = 2
    Public Const tag4_vbb As Integer = 4 'not used since v5.16
    Public Const tag5_vbb As Integer = 5
    Public Const tag8_hbb As Integer = 8
    Public Const tag16_shape As Integer = 16
    Public Const tag32_goto As Integer = 32
    Public Const tag64_script As Integer = 64
    Public Const tag128_proportional As Integer = 128
    ''' <summary>
    ''' Besides labels, this record type also holds fonts: my_default_font, current_font and each
    ''' page's default_font are vlabel values, so they carry the position, layer and link fields as
    ''' well as the font ones.
    ''' </summary>
    Public Structure vlabel
        Dim left As Single
        Dim top As Single
        Dim x As Single
        Dim y As Single
        Dim compass As Integer
        Dim width As Integer
        Dim height As Integer
        Dim index As Integer
        Dim caption As String
        Dim fontname As String
        Dim fontsize As Single
        Dim fontbold As Boolean
        Dim fontitalic As Boolean
        Dim fontunderline As Boolean
        Dim fontstrikethru As Boolean
        Dim forecolor As Integer
        Dim foretransparency As Integer
        Dim relative_object As Integer
        Dim type As Integer
        Dim backcolor As Integer
        Dim backtransparency As Integer
        Dim backstyle As Integer
        Dim borderstyle As Integer
        Dim label_tag As Integer
        Dim visible As Boolean
        Dim active As Boolean
        Dim locked As Boolean
        Dim angle As Integer
        Dim angle_physical As Integer
        Dim xoffset As Integer
        Dim yoffset As Integer
        Dim selection_bits As Integer
        Dim layer As Integer
        Dim text_style As String
        Dim relative_link As Integer
        Dim link_label_posn As Integer
        Dim segment As Integer
        Dim segment_angle As Single
        Dim follow_slope_off As Boolean
        Dim node_control_bits As Integer
    End Structure
    Public my_default_font As vlabel
    Public current_font As vlabel
    ''' <summary>
    ''' tag1_link has the same value as tag1_bb, so a bit value of 1 by itself does not tell which
    ''' of the two constant sets it belongs to.
    ''' </summary>
    Public Const tag1_link As Integer = 1
    Public Structure marker_record
        Dim left As Integer
        Dim top As Integer
        Dim type As Short
    End Structure
    Public marker_table() As marker_record
    Public Structure shape
        Dim left As Integer
        Dim top As Integer
        Dim width As Integer
        Dim height As Integer
        Dim visible As Boolean
        Dim color As Color
        Dim transparency As Byte
        Dim angle As Integer
        Dim xoffset As Integer
        Dim yoffset As Integer
        Dim rotated As Boolean
        Dim type As Integer
    End Structure
    Public shape_outline() As shape
    Public link_styles_table_dimension As Integer
    Public previous_type As String
    Public current_object As String
    Public saved_index As Integer
    Public mouse_down_object_index As Integer
    Public mouse_down_label_index As Integer
    Public mouse_down_link_index As Integer
    Public resize_index As Integer
    Public resize_type As Integer
    Public saved_type As Integer
    Public saved_x_offset As Integer
    Public saved_y_offset As Integer
    Public saved_x_offset_w_rotation As Integer
    Public saved_y_offset_w_rotation As Integer
    Public current_marker_index As Integer
    ''' <summary>
    ''' Top and Left are Short, so they hold only -32768 to 32767, a narrower range than the Integer
    ''' positions of object_record.
    ''' </summary>
    Public Structure objectdata
        Dim imagenumber As Short
        Dim imagename As String
        Dim Top As Short
        Dim Left As Short
    End Structure
    Public clpboard As objectdata 'clipboard declare with name of clipboard object
    Public objects_db() As objectdata
    Public clear_current_shapes As Boolean
    Public object_lookup() As String
    Public picture_count As Integer
    Public arg() As String
    Public saved_arg() As String
    Public barg() As String
    Public argn, pop_index As Integer
    Public Structure url
        Dim filename As String
        Dim page As Integer
        Dim frameleft As Long
        Dim frametop As Long
    End Structure
    Public url_list() As url
    Public url_index As Integer
    Public memindex As Integer
    Public new_dgram As Integer
    ''' <summary>
    ''' Start place of a library selection. CreateArrayFromSelection copies it into start_index and
    ''' rejects the selection when it is below 1, so place 0 of a library never takes part in a cut
    ''' or paste made through it.
    ''' </summary>
    Public library_object_pointer As Integer
    Public obj_num As Integer
    Public library_filename As String
    Public activate_triggers_reload_libary As Boolean
    Public obj_filename_table_pointer As Integer
    Public Structure obj_filename_table_entry
        Dim type As String
        Dim filename As String
    End Structure
    Public obj_filename_table() As obj_filename_table_entry
    Public hostdir As String
    Public Structure library_entry
        Dim string_data() As String
    End Structure
    Public library_list() As library_entry
    Public library_has_changed As Boolean
    Public err_trap As Boolean   'allow error handler to trap errors
    Public start_directory As String 'record the start directory so the app can be [re]installed by an msi without permission problems
    Public hosts_filename As String
    ''' <summary>
    ''' Set by PasteSelection from its type argument each time objects are pasted.
    ''' </summary>
    Public paste_type As String
    Public audience As String
    Public find As String
    Public xfind As String
    Public find_pointer As Integer
    Public find_section As Integer
    Public find_page_start As Integer
    Public find_page As Integer
    Public find_doc_start As Integer
    Public find_doc As Integer
    Public find_multipage As Boolean
    Public find_multidoc As Boolean
    Public start_find_page As Integer
    Public store_find As String
    Public safety_copies As Integer 'number of safety copies to make when saving a document
    Public workgroup As Boolean
    Public link_mode As Boolean
    Public refresh_object_filename_table As Boolean
    Public refresh_prepare As Boolean
    Public refresh_prepare_links As Boolean
    Public max_undoredos As Short
    Public Structure undo_redo
        Dim data As String
        Dim ptr As Integer
        Dim type As String
        Dim transaction As Integer
        Dim page As Integer
        Dim doc As Integer
        Dim ptr2 As Integer
        Dim ptr3 As Integer
    End Structure
    Public undo_redo_table() As undo_redo
    Public undo_redo_transaction_number As Integer
    Public undo_redo_pointer As Integer
    ''' <summary>
    ''' PasteSelection stores its x and y here, so the paste position is still known after the call
    ''' returns.
    ''' </summary>
    Public desired_left, desired_top As Integer
    Public update_counter As Short
    Public paste_mode As Boolean 'true while the insert line command is being executed. prevents message boxes on screen.
    ''' <summary>
    ''' ancestor is an array paired with ancestor_count; arrays are reference types, so copying a
    ''' selection value gives both copies the same ancestor array.
    ''' </summary>
    Public Structure selection
        Dim type As Integer
        Dim ptr As Integer
        Dim left As Integer
        Dim top As Integer
        Dim width As Integer
        Dim height As Integer
        Dim visible As Boolean
        Dim color As Color
        Dim transparency As Integer
        Dim angle As Integer
        Dim xoffset As Integer
        Dim yoffset As Integer
        Dim ancestor() As ancestor_parameters
        Dim ancestor_count As Integer
        Dim rotated As Boolean
        Dim parent As Integer
    End Structure
    Public Structure ancestor_parameters
        Dim angle As Integer
        Dim offsetx As Integer
        Dim offsety As Integer
    End Structure
    Public default_ip_address As String
    Public label_type2 As Integer 'label type 3=link0 4=link1
    Public dir_name, file_name As String
    ''' <summary>
    ''' Buffer of cut library objects, one entry per object, each entry being that object's file
    ''' lines joined with CRLF. CutSelection re-dimensions it on every cut, and PasteSelection
    ''' splits each entry on CRLF again to rebuild the object.
    ''' </summary>
    Public copy_buffer() As String
    ''' <summary>
    ''' How many copy_buffer entries a paste may use. CutSelection sets it to highlighted + 1,
    ''' PasteSelection never reads past zcopy_count - 1 and resets it to 0 unless keep_buffer is
    ''' set, and CreateArrayFromSelection refuses a paste while it is 0.
    ''' </summary>
    Public zcopy_count As Integer
    ''' <summary>
    ''' Set from CutSelection's paste_kind, so it describes the objects currently held in
    ''' copy_buffer.
    ''' </summary>
    Public object_paste_type As String
    Public extended_debugging As Boolean
    Public debugstr As Short
    Public saved_mode As Short
    Public spacing, saved_spacing As Integer
    Public secondary_link As String
    Public back_bone_diameter As Integer
    Public bookmark As String
    Public pass_focus_back_to_frame As Boolean
    Public grid_requires_refresh As Boolean
    Public auto_min_palette As Integer
    Public palette_keep_on_top As Boolean
    Public saved_pointer As Cursor  'used for hosts dragndrop
    Public check_index As Integer  'used by the sub checklinkbelongstoobject
    Public Structure struc_outline
        Dim enabled As Boolean
        Dim visible As Boolean
        Dim count As Integer
    End Structure
    Public outlines As struc_outline
    Public flash_list() As Short
    Public backbonecolor As Integer
    Public pingagent As Boolean
    Public plugin() As String
    Public linkstyle2 As Integer
    Public linkpen As System.Drawing.Pen
    Public dgram_text1, dgram_text2 As String
    ''' <summary>
    ''' Two numbered sets that overlap: the object set runs 24 to 28 and the label set 27 to 31, so
    ''' 27 and 28 mean height and angle for objects but width and height for labels; the number
    ''' alone cannot say which set it came from.
    ''' </summary>
    Public Const obj_tag_width As Integer = 24 '#stringtable
    Public Const obj_tag_height As Integer = 25
    Public Const obj_tag_x As Integer = 26
    Public Const obj_tag_y As Integer = 27
    Public Const obj_tag_angle As Integer = 28
    Public Const label_tag_width As Integer = 27
    Public Const label_tag_height As Integer = 28
    Public Const label_tag_x As Integer = 29
    Public Const label_tag_y As Integer = 30
    Public Const label_tag_angle As Integer = 31
    ''' <summary>
    ''' The five compass positions run 1 to 5, so 0 matches none of them.
    ''' </summary>
    Public Const compass_n As Integer = 1
    Public Const compass_s As Integer = 2
    Public Const compass_e As Integer = 3
    Public Const compass_w As Integer = 4
    Public Const compass_c As Integer = 5
    Public Const const1_ip As Integer = 1
    Public Const const2_obj As Integer = 2
    Public Const const3_floater As Integer = 3
    Public Const const4_flow As Integer = 4
    'highlight terminations
    Public refresh_highlights As Boolean
    Public link_id As Integer
    Public mouse_down_object_id As Integer
    Public termination_id As Integer
    Public termination_region_obj As Integer
    ''' <summary>
    ''' These cache fields are Private, so only code inside this module can read or change them,
    ''' unlike the Public fields around them.
    ''' </summary>
    Private cachedBitmap As Bitmap
    Private cachedMetafile As System.Drawing.Imaging.Metafile
    ''' <summary>
    ''' Maps a section number to the memresstring line of its "[n]" header. PopulateMemResString
    ''' grows it to the highest section number seen; slots for numbers never seen stay 0, which
    ''' LoadResString treats as a missing section.
    ''' </summary>
    Public language_section_pointer() As Integer
    Private cachedIcon As Icon
    Public capvalue() As System.Drawing.Drawing2D.LineCap '2 = arrow  see also vlink.tic
    Public dashcapvalue() As Drawing2D.DashCap  'used in conjunction with capvalue() above
    '       1           2           3             4            5            6           7
    '       diamond     circle      cr arrow      out arrow    sq arrow     barb        target

    Public mode_bits As Integer
    Public Const const0_default As Integer = 0
    Public Const const1_paste As Integer = 1
    Public Const const2_text As Integer = 2
    Public Const const4_link As Integer = 4
    Public Const const8_marking As Integer = 8
    Public Const const16_resizing_canvas As Integer = 16
    Public Const const32_resizing_object As Integer = 32
    Public Const const64_dragging As Integer = 64
    Public Const const128_offer_resize_canvas As Integer = 128
    Public Const const256_offer_resize_backbone As Integer = 256
    Public Const const512_edit_float_text As Integer = 512
    Public Const const1024_panning As Integer = 1024
    ''' <summary>
    ''' These context menu values are ordinary numbers, not bits; const1_object_context_menu has the
    ''' same value as const1_paste, so a 1 alone does not tell the two lists apart.
    ''' </summary>
    Public Const const0_format_menu As Integer = 0
    Public Const const1_object_context_menu As Integer = 1
    Public Const const2_library_context_menu As Integer = 2
    Public Const type1_object As Integer = 1
    Public Const type2_label As Integer = 2
    Public Const type3_connection_point As Integer = 3
    Public Const type4_connection_point As Integer = 4
    Private cachedText As String
    Public zshape_outline_count As Integer
    Public orientation As Integer
    Public format_shape_context As Integer
    Public format_script_context As Integer
    Public input_shape As String
    Public input_index As Integer
    Public input_script As String
    ''' <summary>
    ''' Used both for the program-wide page_defaults and for each page's page_settings. It holds
    ''' only value-type and String fields, and strings cannot be changed in place, so assigning one
    ''' page_setting to another yields a fully independent copy.
    ''' </summary>
    Public Structure page_setting
        Dim frame_unscaled_width As Integer
        Dim frame_unscaled_height As Integer
        Dim draw_scale As Single '1 = 100%
        Dim frame_left As Integer
        Dim frame_top As Integer
        Dim landscape As Boolean
        Dim resolution_scale_factor_int As Integer
        Dim createdby As String
        Dim createdon As String
        Dim updatedby As String
        Dim updatedon As String
        Dim locked As Boolean
        Dim dgram_name As String
        Dim frame1_backcolor As Integer
        Dim link_text_color As Integer
        Dim grid_lines_color As Integer
        Dim float_text_forecolor As Integer
        Dim float_text_backcolor As Integer
        Dim default_zoom As Integer
    End Structure
    Public page_defaults As page_setting
    Public Structure doc_settings
        Dim shared_doc As Boolean
    End Structure
    Public doc_defaults As doc_settings
    Public maxdoc As Integer
    ''' <summary>
    ''' x_scale and y_scale are Decimal while x, y, x_physical and y_physical are Single; in an
    ''' expression mixing them VB converts the Decimal to Single, so Decimal's extra precision is
    ''' lost at that point.
    ''' </summary>
    Public Structure object_record
        Dim Left As Integer
        Dim Top As Integer
        Dim Width As Integer
        Dim Height As Integer
        Dim index As Integer
        Dim type As String
        Dim filename As String
        Dim draw_type As Short
        Dim x As Single
        Dim y As Single
        Dim x_physical As Single
        Dim y_physical As Single
        Dim caption_label As Integer
        Dim float_text As String
        Dim link_filename As String
        Dim relative_object As Integer
        Dim ip_label As Integer
        Dim x_scale As Decimal
        Dim y_scale As Decimal
        Dim layer As Integer
        Dim angle As Integer
        Dim angle_physical As Integer
        Dim rflip As Integer
        Dim tag_bits As Integer
        Dim Active As Boolean
        Dim xoffset As Integer
        Dim yoffset As Integer
        Dim selection_bits As Integer
        Dim background As Boolean
        Dim effect As Long
        Dim locked As Boolean
        Dim subordinate_objects As String
        Dim subordinate_labels As String
        Dim sticky As Boolean
        Dim toolset As Integer
        Dim var1 As String
        Dim var2 As String
        ''' <summary>
        ''' options and overlay_bits are UInteger, so all 32 bits can serve as flags without the top
        ''' bit making the value negative.
        ''' </summary>
        Dim options As UInteger
        Dim overlay_bits As UInteger
        Dim overlay_flash_count As Integer
    End Structure
    ''' <summary>
    ''' pt is an array of Point values counted by pt_count, and grpath is a GraphicsPath; both are
    ''' reference types, so copying a vlink gives the copies the same point array and the same path
    ''' object, and changing a point or disposing the path through one copy shows in the other.
    ''' </summary>
    Public Structure vlink
        Dim active As Boolean
        Dim index As Integer
        Dim obj1 As Integer
        Dim obj2 As Integer
        Dim type As String
        Dim host1_label_no As Integer
        Dim host2_label_no As Integer
        Dim ip1_label_no As Integer
        Dim ip2_label_no As Integer
        Dim comment1 As String
        Dim comment2 As String
        Dim x_offset1 As Single
        Dim y_offset1 As Single
        Dim x_offset2 As Single
        Dim y_offset2 As Single
        Dim node_list As String
        Dim termination1_selected As Boolean
        Dim termination1_left As Single
        Dim termination1_top As Single
        Dim termination2_selected As Boolean
        Dim termination2_left As Single
        Dim termination2_top As Single
        Dim termination1_sticky As Boolean
        Dim termination2_sticky As Boolean
        Dim x1 As Single
        Dim y1 As Single
        Dim x2 As Single
        Dim y2 As Single
        Dim style_table_index As Integer
        Dim style_table_index2 As Integer
        Dim align As Boolean
        Dim layer As Integer
        Dim pt_count As Integer
        Dim pt() As Point
        Dim format_override As Integer
        Dim grpath As GraphicsPath
    End Structure
    ''' <summary>
    ''' The start and end cap settings come as two matching groups of six fields: type, variant,
    ''' width, height, x and y.
    ''' </summary>
    Public Structure link_style
        Dim type As String
        Dim format As Integer
        Dim color As Integer
        Dim style As Integer
        Dim width As Integer
        Dim misc As Integer
        Dim angle As Single
        Dim style2 As Integer
        Dim length As Single
        Dim endcap As Integer
        Dim join As Integer
        Dim startcap As Integer
        Dim dashcap As Integer
        Dim transparency As Integer
        Dim default_align As Boolean
        Dim secondary_type As String
        Dim secondary_type_index As Integer
        Dim custom_start_cap_type As Integer
        Dim custom_start_cap_variant As Integer
        Dim custom_start_cap_width As Integer
        Dim custom_start_cap_height As Integer
        Dim custom_start_cap_x As Integer
        Dim custom_start_cap_y As Integer
        Dim custom_end_cap_type As Integer
        Dim custom_end_cap_variant As Integer
        Dim custom_end_cap_width As Integer
        Dim custom_end_cap_height As Integer
        Dim custom_end_cap_x As Integer
        Dim custom_end_cap_y As Integer
        Dim changed As Boolean
        Dim bend_radius As Integer
    End Structure
    ''' <summary>
    ''' Its font and colour fields, fontname through backtransparency, have the same names and types
    ''' as those in vlabel, with type and changed added, so a style can be copied onto a label field
    ''' by field.
    ''' </summary>
    Public Structure text_style
        Dim type As String
        Dim fontname As String
        Dim fontsize As Single
        Dim fontbold As Boolean
        Dim fontitalic As Boolean
        Dim fontunderline As Boolean
        Dim fontstrikethru As Boolean
        Dim forecolor As Integer
        Dim foretransparency As Integer
        Dim backcolor As Integer
        Dim backtransparency As Integer
        Dim changed As Boolean
    End Structure
    Public Structure local_node
        Dim hostname_or_address As String
        Dim reply_address As String
        Dim rtt As Long
        Dim status As UInteger
        Dim object_list() As Integer
        Dim object_count As Integer
        Dim id_done As Boolean
        Dim node_settings As Integer
    End Structure
    ''' <summary>
    ''' Each table is an array paired with a _count and a _dimension field. The arrays start as
    ''' Nothing and, being reference types, are not duplicated when a page_structure value is
    ''' copied: two copies share the same object_table, so edits through one show in the other until
    ''' one of them is re-dimensioned, since ReDim creates a new array.
    ''' </summary>
    Public Structure page_structure
        Dim object_table() As object_record
        Dim object_table_count As Integer
        Dim object_table_dimension As Integer
        Dim label_table() As vlabel
        Dim label_table_count As Integer
        Dim label_table_dimension As Integer
        Dim link_table() As vlink
        Dim link_table_count As Integer
        Dim link_table_dimension As Integer
        Dim link_styles_table() As link_style
        Dim link_styles_table_count As Integer
        Dim link_styles_table_dimension As Integer
        Dim Text_styles_table() As text_style
        Dim text_styles_table_count As Integer
        Dim text_styles_table_dimension As Integer
        Dim shape_table() As shape_object
        Dim shape_table_count As Integer
        Dim shape_table_dimension As Integer
        Dim script_table() As script
        Dim script_table_count As Integer
        Dim script_table_dimension As Integer
        Dim page_settings As page_setting
        Dim default_font As vlabel
        Dim backdrop As String
        Dim backdrop_drawbits As Integer
        Dim backdrop_on As Boolean
        Dim x_view_offset As Single '0.9 = view 0.45 of the frame width beyond the right frame x coordinate (if positive, {left} is positive for all labels and shapes)
        Dim y_view_offset As Single 'same as X_view_offset but vertical
        Dim notes1 As String
        Dim notes2 As String
    End Structure
    ''' <summary>
    ''' Pages live in page with page_dimension beside it; like the page tables, that array is
    ''' shared, not duplicated, when a document_table_element is copied.
    ''' </summary>
    Public Structure document_table_element
        Dim filename As String
        Dim modified As Boolean
        Dim page_count As Integer
        Dim open As Boolean
        Dim load_version As Double 'saves the version of Netpad pro when the file was loaded so that changes that required the user to be notified about can be identified in the save file.
        Dim save_version As Double
        Dim page() As page_structure
        Dim page_dimension As Integer
        Dim is_a_shared_doc As Boolean
        Dim doc_locked As Boolean
        Dim lockee As String
        Dim locktime As String
        Dim lastwritetime As DateTime
        Dim edit_enabled As Boolean
        Dim instance As String
        Dim docvar1 As String
        Dim autorun As String    'script name to execute automatically when the current document page is selected
    End Structure
    ''' <summary>
    ''' Because doc is an array of structures, an assignment through doc(d).page(p) writes into the
    ''' stored element itself, whereas a local copy such as Dim x = doc(d) changes only its own
    ''' value fields while still sharing the page array.
    ''' </summary>
    Public doc() As document_table_element
    Public current_page As Integer
    Public saved_segment As Integer
    Public Structure gp_cmd 'see the texturebrush gradient brush optinos command for notes about this structure
        Dim cmd As Integer   'used by gp_command() to hold various objects generated by gp_commands, linesplot runtime version will be excecuted without needing to cache the command.
        Dim path_index As Integer 'used for all draw commands that need to quote a path for example a custom endcap.
        Dim penbrush_index As Integer 'index pointer for the pen. the pen table for this command is defined in script_pen_command()
        Dim brush_type As Integer
        Dim x As Single
        Dim y As Single
        Dim x_scaler As Single 'same as the above 2 excepting used in the sub gp_reset for the command "addrectangle".
        Dim y_scaler As Single
        Dim angle As Single 'for reset command 'temporary before moving into correct script command.
        Dim string_data As String   'this variable is populated by an insert line command gp_command_line.  the insert_line_command sub will resultantly populate it in overload reversed order.  ie it will fill from highest to lowest position in the gp_command table.
    End Structure 'every time an insert line command is added to the script gp_command object array, the overloads are inserted from least to greatest.  so they are re read to the string so that the least overload statement is appended to the string before a greater one.  sort of like plugging in a network cable, least significant to most significant parameters are plugged in first.
    ''' <summary>
    ''' gp_pen, gp_brush and gp_gradient_brush hold GDI+ Pen and Brush objects, which are reference
    ''' types; copying one of these structures shares the same pen or brush, so disposing it through
    ''' one copy affects every copy.
    ''' </summary>
    Public Structure gp_pen
        Dim name As String
        Dim pen As Pen
        Dim string_data As String
    End Structure
    ''' <summary>
    ''' tbrush is likewise a shared reference, so copies of a gp_texturebrush all draw with, and
    ''' depend on, the same TextureBrush object.
    ''' </summary>
    Public Structure gp_texturebrush
        Dim name As String
        Dim width As Integer
        Dim height As Integer
        Dim scriptno As Integer
        Dim tbrush As TextureBrush
        Dim flag As Boolean
    End Structure
    Public Structure gp_brush
        Dim name As String
        Dim brush As Brush
        Dim string_data As String
    End Structure
    Public Structure gp_gradient_brush
        Dim name As String
        Dim brush As LinearGradientBrush
        Dim width As Integer
        Dim height As Integer
        Dim angle As Integer
        Dim string_data As String
    End Structure
    ''' <summary>
    ''' path_string_table is an array paired with its own count and dimension, so each path entry
    ''' grows its string list independently of the others.
    ''' </summary>
    Public Structure path_table_entry
        Dim name As String
        Dim path_string_table() As String
        Dim path_string_table_count As Integer
        Dim path_string_table_dimension As Integer
        Dim path_rebuild_flag As Boolean 'if true flag that that path needs to be rebuilt.  note this is still being used as an array entry variable with all entries of the array set to the same value, the reason for its existance is that we need to follow this path back to the command that describes that path so that it can be rebuilt, we cant do that if another path refers to the same path, so we do rebuild the whole path table.
    End Structure
    Public Structure alignment_table_entry
        Dim type As String
        Dim mf As String 'Mid Factor 0.5 = averaged point angle under 0.5 average averaged weighted towards the next point.
        Dim pts() As PointF
    End Structure
    ''' <summary>
    ''' The Partial Structure script further down adds script_string, so every script value also
    ''' carries that field. path_list is a List(Of GraphicsPath) and, like the pen, brush, path,
    ''' command and alignment arrays, is shared rather than copied when a script value is assigned.
    ''' </summary>
    Public Structure script
        Dim name As String
        Dim width As Single
        Dim height As Single
        Dim pen_table() As gp_pen
        Dim pen_table_count As Integer
        Dim brush_table() As gp_brush
        Dim brush_table_count As Integer
        Dim gradient_brush_table() As gp_gradient_brush
        Dim gradient_brush_table_count As Integer
        Dim path_list As List(Of GraphicsPath)
        Dim path_table() As path_table_entry
        Dim path_table_count As Integer
        Dim path_table_dimension As Integer
        Dim command_table() As gp_cmd
        Dim command_table_count As Integer
        Dim alignment_table() As alignment_table_entry
        Dim alignment_table_count As Integer
        Dim copy_or_save_flag As Boolean
        Dim revision As Double   '1.3584  9/12/2006
        Dim command_table_rebuild_paths As Boolean
        Dim command_table_rebuild_references As Boolean
    End Structure
    ''' <summary>
    ''' texturebrush_table and library_texturebrush_table have the same element type, and several
    ''' methods here take a gp_texturebrush array ByRef, so either table can be passed to them.
    ''' </summary>
    Public texturebrush_table() As gp_texturebrush
    Public en_auto_updates As Boolean
    Public ali_organisation As String
    Public ali_organisation2 As String
    Public ali_user_name As String
    Public ali_feature_bits As Integer
    Public ali_user_count As Integer
    Public ali_transfer_password As String
    Public Structure shape_object
        Dim name As String
        Dim type As Integer
        Dim width As Integer
        Dim height As Integer
        Dim shape_variant As Integer 'this is used for the revolved shapes.  the first 4 digits are the variant
        Dim color1 As Integer
        Dim transparency1 As Integer
        Dim color2 As Integer
        Dim transparency2 As Integer
        Dim color3 As Integer
        Dim transparency3 As Integer
        Dim dimension1 As Single
        Dim dimension2 As Integer
        Dim fillx1 As Integer
        Dim filly1 As Integer
        Dim fillx2 As Integer
        Dim filly2 As Integer
        Dim copied As Boolean
        Dim border_style As Integer
        Dim border_dash_cap As Integer
        Dim antialias As Integer 'if true use systems text smoothing mode or if false use GDI rendering mode.
    End Structure
    Public datagridview1_refresh As Boolean
    Public current_link As Integer
    Public backdropbitmap As Bitmap
    Public base_version As Double
    Public top_version As Double
    Public helper_on As Boolean
    Public max_area As Long
    Public min_area As Integer
    Public selection_count As Integer
    Public selection_table() As selection
    Public ignore_draw_scale_combo As Boolean
    ''' <summary>
    ''' Pi divided by 180: multiplying an angle in degrees by it gives radians, the unit Math.Sin
    ''' and Math.Cos expect; for example 90 * 0.0174532925 is about 1.5708, which is pi/2.
    ''' </summary>
    Public Const PIover180 As Double = 0.017453292519943295
    Public global_custom_colors() As Integer
    Public shutting_down_flag As Boolean
    Public international_compass_plus_star_excl As String
    Public toolset() As toolset_struct
    Public tooldefs_file As String
    Public toolset_num As Integer
    Public multipaste As Boolean
    Public rebuild_drawing_order As Boolean
    Public my_page_settings As Printing.PageSettings
    Public disable_antialias As Boolean
    Public node_hashtable As System.Collections.Hashtable 'hashtable list of nodes in spreadsheet.
    Public extra_msg As Boolean
    Public context_format_text_style As Boolean
    Public current_text_style_string As String
    Public current_doc As Integer
    Public select_setup_tab As Integer
    Public select_tool_set As Integer
    Public select_tool_number As Integer
    Public normal_text_rendering As System.Drawing.Text.TextRenderingHint
    Public rotated_text_rendering As System.Drawing.Text.TextRenderingHint
    Public upgrade7dot9 As Boolean
    Public recursion_breaker As Integer
    Public Decimal_Separator As String
    Public free_label_list() As Integer
    Public free_label_list_count As Integer
    Public free_label_list_index As Integer
    Public suppressing_error_dialog As Boolean
    Public remember_toolset As Integer
    Public table As DataTable
    Public partner_hwnd As IntPtr
    Public SnapToGridSpacing As Integer
    Public librarydragdropcheck As Boolean  'started true when a potential drag or drop operation is detected.  wait until an actual mouse down button movement detected before committing and starting the pdod.
    Public mouse_down_x_offset_center, mouse_down_y_offset_center As Integer
    ''' <summary>
    ''' checklist is declared further down in this module; VB allows a type to be used before its
    ''' declaration.
    ''' </summary>
    Public inc_undoredo_transaction_check As checklist
    Public EnableSnapToGrid As Boolean
    Public csvchar As String
    Public subscription_license As Boolean
    Public undo_enabled As Boolean
    Public redo_enabled As Boolean
    Public paste_enabled As Boolean
    Public all_docs_shared As Boolean
    Public username As String
    ''' <summary>
    ''' The one field in this group with an initializer: it starts at 30, while retrydelay,
    ''' retryfactor and lock_refresh_time start at 0 until something sets them.
    ''' </summary>
    Public maxretries As Integer = 30
    Public retrydelay As Integer
    Public retryfactor As Integer
    Public lock_refresh_time As Integer
    Public instanciator As String
    Public no_library_filename_set As Boolean
    Public library_is_active As Boolean
    Public copy_includes_float_text As Boolean
    Public library_texturebrush_table() As gp_texturebrush
    Public active_form_name_for_asyncmsgfrm As String
    Public lockflasher_count, lockflasher_default As Integer
    Public flash_count As Integer
    Public nnmonitor_flag, nnping_flag As Boolean
    Public properties_form_updating As Boolean
    Public zoom_values As String
    Public zoom_array() As Integer
    Public zoom_shortcuts As String
    Public zoom_shortcuts_array() As String
    Public view_normal As Integer

#Region "checklist and addundoredo transaction"
    ''' <summary>
    ''' The four fields have the same names as the count, op, type and ptr parameters of
    ''' IncUndoRedoTransactionNumber, so one checklist value can hold one set of those arguments.
    ''' </summary>
    Public Structure checklist
        Dim ptr As Integer
        Dim type As Integer
        Dim op As Integer
        Dim count As Integer
    End Structure
#End Region

#Region "Public Functions"
    Public Function CheckSelectionTable(ByVal index As Integer) As Integer
    End Function
    Public Function GetFilename(ByRef dir_name As String) As String
    End Function
    Public Sub DeltaLine(ByRef g As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal Width As Short, ByVal color As Integer, ByVal transparency As Integer)
    End Sub
    Public Sub DeltaLine2(ByRef g As Graphics, ByRef externalpen As Pen, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
    End Sub
    Public Sub DeltaLine3(ByRef g As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal Width As Integer, ByVal color As Integer, ByVal transparency As Integer)
    End Sub
    Private Sub eradicate(ByRef target As Graphics, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer, ByVal value13 As Integer, ByVal value14 As Integer, ByVal value15 As Integer, ByVal value16 As Integer, ByVal value17 As Integer)
    End Sub
    Public Sub RestoreMousePointer()
    End Sub
    Public Sub SaveMousePointer(ByVal c As Cursor)
    End Sub
    Public Function GetPositionOfLabel(ByVal label As Integer) As String
    End Function
    Public Sub GetLibraryFileParms()
    End Sub
    Public Sub SetLinkStylesToLinkdefsDotNls(ByRef tmp_doc As Integer, ByRef tmp_page As Integer)
    End Sub
    Public Function GetLinkDefsFile() As String
    End Function
    Public Sub SetTextStylesToTextdefsDotNts(ByRef tmp_doc As Integer, ByRef tmp_page As Integer)
    End Sub
    Public Function GetTextDefsFile() As String
    End Function
    Public Function GetTemplatesFolder() As String
    End Function
    Public Sub ReadLinkStylesFromFile(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal file As String)
    End Sub
    Public Sub ReadTextStylesFromFile(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal file As String)
    End Sub
    Public Sub IdIndexForAllSecondaryLinkStyles()
    End Sub
    Public Sub IncLinkStylesTableCount(ByRef tmp_doc As Integer, ByRef tmp_page As Integer)
    End Sub
    Public Sub IncTextStylesTableCount(ByRef tmp_doc As Integer, ByRef tmp_page As Integer)
    End Sub
    Public Sub IncShapeTableCount(ByRef tmp_doc As Integer, ByRef tmp_page As Integer)
    End Sub
    Public Sub IncScriptTableCount(ByRef tmp_doc As Integer, ByRef tmp_page As Integer)
    End Sub
    Public Sub IncScriptTableCount2(ByRef script_table() As script, ByRef script_table_count As Integer)
    End Sub
    Public Sub IncPenTableCount(ByRef tmp_script_table_entry As script)
    End Sub
    Public Sub IncBrushTableCount(ByRef tmp_script_table_entry As script)
    End Sub
    Public Sub IncGradientBrushTableCount(ByRef tmp_script_table_entry As script)
    End Sub
    Public Sub IncCommandTableCount(ByRef tmp_script_table_entry As script)
    End Sub
    Public Sub IncAlignmentTableCount(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal script_index As Integer)
    End Sub
    Public Sub IncAlignmentTableCount2(ByRef tmp_script_table_entry As script)
    End Sub
    Public Function SerializePenTable(ByVal tmpscript As script) As String
    End Function
    Public Sub DeserializePenTable(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal scriptnumber As Integer)
    End Sub
    Public Function SerializeBrushTable(ByVal tmpscript As script) As String
    End Function
    Public Sub DeserializeBrushTable(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal scriptnumber As Integer)
    End Sub
    Public Function SerializeGradientBrushTable(ByVal tmpscript As script) As String
    End Function
    Public Sub DeserializeGradientBrushTable(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal scriptnumber As Integer)
    End Sub
    Public Function SerializeCommandTable(ByVal tmpscript As script) As String
    End Function
    Public Sub DeserializeCommandTable(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal scriptnumber As Integer)
    End Sub
    Public Function SerializePathTable(ByVal tmpscript As script) As String
    End Function
    Public Function SerializePathTableStringTable(ByVal tmpscript As script, ByVal path_table_entry As Integer) As String
    End Function
    Public Sub DeserializePathTable(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal scriptnumber As Integer)
    End Sub
    Public Function SerializeAlignmentTable(ByVal tmpscript As script) As String
    End Function
    Public Sub DeserializeAlignmentTable(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal scriptnumber As Integer)
    End Sub
    Public Sub RebuildCanvasLinkSelectionCombo(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal retain_select As String)
    End Sub
    Public Sub SetLinkStyleTableIndexForLink(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal linkno As Integer, ByVal link_type As String, ByVal set_default_align As Boolean)
    End Sub
    Public Sub SetLabelTableTextStyle(ByVal labelno As Integer, ByVal set_to_style As String, ByVal set_default_align As Boolean)
    End Sub
    Public Sub SetLinkPenStyle(ByVal a As String)
    End Sub
    Private Sub autosetmf(ByVal value As Integer)
    End Sub
    Public Function LineIntersect(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal x3 As Double, ByVal y3 As Double, ByVal x4 As Double, ByVal y4 As Double) As Boolean
        Return True
    End Function
    Public Sub PrepareAllLinks()
    End Sub
    Public Sub PrepareLink(ByVal zlinkno As Integer)
    End Sub
    Public Function GetAngleAverage(ByVal a As Single, ByVal b As Single) As Single
    End Function
    Public Sub RefreshLink2(ByVal zlinkno As Integer)
    End Sub
    Public Sub DrawLinkStyleIcon(ByRef g As Graphics, ByVal tmp_rect As Rectangle, ByRef tmp_link_style As link_style)
    End Sub
    Public Sub BuildLinkStyleIconBitmap(ByRef destbitmap As Bitmap, ByVal width As Integer, ByVal height As Integer, ByRef style_table() As link_style, ByVal style_index As Integer)
    End Sub
    Public Sub RefreshAllLabels()
    End Sub
    Public Sub SetObjectFilename(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal object_name As String, ByVal index As Integer)
    End Sub
    Public Sub DrawObject(ByRef g As Graphics, ByRef tmp_object_table As object_record)
    End Sub
    Public Sub PrepareObject(ByVal index As Integer, ByVal do_labels As Boolean)
    End Sub
    Public Sub PrepareLabel(ByVal index As Integer)
    End Sub
    Public Sub PrepareAllLinkLabels()
    End Sub
    Public Sub DrawOverlay(ByRef g As Graphics, ByVal object_number As Integer, ByVal status As Integer, ByVal refresh_flag As Boolean)
    End Sub
    Public Sub DrawGridLines(ByRef g As Graphics, ByVal startx As Integer, ByVal starty As Integer, ByVal width As Integer, ByVal height As Integer, ByVal saved_spacing As Integer, ByVal tmpcolor As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub DrawShape(ByRef g As Graphics, ByVal tmp_shape_object As shape_object, ByVal x As Integer, ByVal y As Integer, ByVal xscale_factor As Single, ByVal yscale_factor As Single, ByVal resolution_scale_factor_int As Integer, ByVal angle As Integer)
    End Sub
    Public Sub DrawScript(ByRef g As Graphics, ByRef tmp_gp_script() As script, ByVal index As Integer, ByVal x As Single, ByVal y As Single, ByVal xscale_factor As Single, ByVal yscale_factor As Single, ByRef option_bits As UInt32, ByVal recursion_check As Integer, ByRef resscalef As Integer, ByRef byref_texturebrush_table() As gp_texturebrush)
    End Sub
    Private Sub DrawScript2()
    End Sub
    Public Function TranslateChr(ByVal Source As String, ByVal hex1 As Integer, ByVal hex2 As Integer) As String
    End Function
    Public Function AbsolutePath(ByVal a As String) As String
    End Function
    Public Function QuoteStrip(ByVal thestring As String) As String
    End Function
    Public Function ArgUpdate(ByRef thestring As String, ByVal argnum As Integer, ByVal newstring As String) As String
    End Function
    Public Function FieldsUpdate(ByRef thestring As String, ByVal ParamArray parms() As String) As String
    End Function
    Public Sub ArgExtract(ByVal remaining As String, ByVal seperater As String)
    End Sub
    Public Sub LocalArgExtract(ByVal remaining As String, ByVal seperater As String, ByRef external_arg() As String, ByRef external_argn As Integer)
    End Sub
    Public Sub LocalArgExtractNoQuoteStrip(ByVal remaining As String, ByVal seperater As String, ByRef external_arg() As String, ByRef external_argn As Integer)
    End Sub
    Public Function SaveDocument(ByVal tmp_doc As Integer, ByVal file As String) As Boolean
        Return True
    End Function
    Public Sub SaveArgs()
    End Sub
    Public Sub SetScriptSaveFlag(ByVal tmp_doc As Integer)
    End Sub
    Public Sub SetScriptSaveFlagRecursive(ByVal tmp_doc As Integer, ByVal tmp_page As Integer, ByVal script_index As Integer, ByVal recursion_check As Integer)
    End Sub
    Public Function SingleArgExtract(ByVal remaining As String, ByVal seperater As String, ByVal field As Integer) As String
    End Function
    Public Sub AddUndoRedoTransaction(ByVal transaction_type As String, ByVal a As String, ByVal ptr As Integer, ByVal ptr2 As Integer, Optional ByVal ptr3 As Integer = 0)
    End Sub
    Public Sub WipeUndoRedoTransactionsFollowing(ByVal urpointer As Integer)
    End Sub
    Public Function IncUndoRedoTransactionNumber(ByVal count As Integer, ByVal op As Integer, ByVal type As Integer, ByVal ptr As Integer) As Boolean
        Return True
    End Function
    Public Sub IncUndoRedoTransactionNumberFast()
    End Sub
    Public Function AddQuotes(ByVal a As String) As String
    End Function
    Public Sub SeekItem(ByVal Index As Integer, ByVal type As Integer, ByVal seek_method As Integer)
    End Sub
    Public Function Chop(ByVal Source As String, ByVal tmp As String) As Integer

    End Function
    Public Sub DrawBackBone(ByRef g As Graphics, ByRef tmp_object_table As object_record, ByVal erase_or_draw As Integer)
    End Sub
    Public Function CSVProcess(ByVal a As String, ByVal csv As Boolean) As String
    End Function
    Public Sub DrawAllLabels()
    End Sub
    Public Sub DrawLabel(ByRef g As Graphics, ByRef label_ref As vlabel, ByVal UpdateCanvasImage As Boolean, ByVal local_scale As Single, ByVal enable_text As Boolean)
    End Sub
    Public Function Degrees360(ByRef angle As Integer) As Integer
    End Function
    Public Function InvalidColor(ByVal check_this_color As Long) As Boolean
        Return True
    End Function
    Public Function BoolTrueFalse(ByVal a As String) As Boolean
        Return True
    End Function
    Public Function BoolToString(ByVal boolval As Boolean) As String
    End Function
    Public Sub DrawArrowhead(ByRef g As Graphics, ByVal lx1 As Integer, ByVal ly1 As Integer, ByVal lx2 As Integer, ByVal ly2 As Integer, ByVal lx3 As Integer, ByVal ly3 As Integer, ByRef externalpen As Pen)
    End Sub
    Public Sub APILightning(ByRef g As Graphics, ByRef externalpen As Pen, ByRef x1 As Integer, ByRef y1 As Integer, ByRef x2 As Integer, ByRef y2 As Integer, ByRef x3 As Integer, ByRef y3 As Integer, ByRef x4 As Integer, ByRef y4 As Integer)
    End Sub
    Public Function InternationalCompass() As String
    End Function
    Public Function NNLicenseInfo() As String
    End Function
    Public Sub BuildObjectFilenameTable()
    End Sub
    Public Function LoadResString(ByVal section As Short, ByVal myindex As Integer) As String
        ' Looks for the line "<myindex>=<text>" between the section's "[<section>]" line and the
        ' next section line; an id the language file lacks gives "".
        Dim i As Integer
        ' Section pointers default to 0 and stored lines start at 1, so 0 marks a section whose
        ' header was never read, and a number past the array's end is missing too. UBound needs
        ' the array to exist, so PopulateMemResString must have run first or this line throws.
        If section > UBound(language_section_pointer) OrElse language_section_pointer(section) = 0 Then Return ""
        ' Scanning starts on the line after the header and stops at resource_lines, the last line
        ' held.
        For i = language_section_pointer(section) + 1 To resource_lines
            ' Any line that starts with "[" ends the section, whatever follows the bracket.
            If Left(memresstring(i), 1) = "[" Then Exit For
            ' The match is anchored at the start of the line: id 12 looks for "12=" in the first
            ' three characters, so "12=Open" returns "Open" via Mid from position 4, while
            ' "112=..." does not match. If an id appears twice in a section the first one wins,
            ' and the text after "=" is returned unchanged, spaces included.
            If Left(memresstring(i), Len(CStr(myindex)) + 1) = myindex & "=" Then Return Mid(memresstring(i), Len(CStr(myindex)) + 2)
        Next
        Return ""
    End Function
    ''' <summary>
    ''' The License Manager's texts are section 1 of the language file.
    ''' </summary>
    Public Function LoadResString(ByVal myindex As Integer) As String
        Return LoadResString(1, myindex)
    End Function
    ''' <summary>
    ''' Reads the plain-text language file "&lt;lang&gt;.lan" beside the program (the English
    ''' file "en.lan" when there is none for lang) into memresstring(1 .. resource_lines), and
    ''' notes in language_section_pointer(n) the line of each "[n]" section header.
    ''' </summary>
    Public Sub PopulateMemResString()
        ' The file name is built from the program's base directory and lang, so lang "de" gives
        ' de.lan there.
        Dim path As String = AppDomain.CurrentDomain.BaseDirectory & lang & ".lan"
        Dim lines() As String
        Dim i As Integer
        ' Only the first file's existence is checked. If en.lan is missing too, ReadAllLines
        ' throws before memresstring, resource_lines or language_section_pointer are touched, so
        ' the previously loaded language stays intact.
        If Not IO.File.Exists(path) Then path = AppDomain.CurrentDomain.BaseDirectory & "en.lan"
        lines = IO.File.ReadAllLines(path)
        resource_lines = lines.Length
        ' ReDim without Preserve discards the earlier lines; the array runs 0 to resource_lines so
        ' that file line n can sit at index n.
        ReDim memresstring(resource_lines)
        ' Resetting to a single slot drops the pointers of any earlier language, so a section
        ' missing from the new file cannot point at the old file's line numbers.
        ReDim language_section_pointer(0)
        For i = 1 To resource_lines
            ' lines is 0-based while memresstring is 1-based, hence i - 1.
            memresstring(i) = lines(i - 1)
            If Left(memresstring(i), 1) = "[" Then
                ' Val reads the leading number and ignores what follows, so "[7]" gives 7. When 7
                ' is past UBound, ReDim Preserve grows the array to 0..7, keeping earlier
                ' pointers; skipped slots such as 4 to 6 stay 0. A header with no number, such as
                ' "[abc]", gives 0 and lands in slot 0.
                If Val(Mid(memresstring(i), 2)) > UBound(language_section_pointer) Then ReDim Preserve language_section_pointer(CInt(Val(Mid(memresstring(i), 2))))
                ' If a section number appears twice, the later header overwrites the pointer, so
                ' lookups read only the last of them.
                language_section_pointer(CInt(Val(Mid(memresstring(i), 2)))) = i
            End If
        Next
    End Sub
    Public Sub CopyBufferToClipboard()
    End Sub
    Public Sub BrowseTo(ByVal f As String)
    End Sub
    Public Sub SetToolbarFunctionButtonToolTips(ByVal local_toolset As Integer)
    End Sub
    Public Sub ToolsetPopulate()
    End Sub
    Public Sub SaveToolDefs()
    End Sub
    Public Sub SyncMainVScrollToFrameTop()
    End Sub
    Public Sub SyncMainHScrollToFrameLeft()
    End Sub
    Public Sub DebugWindow(ByVal s As String, Optional ByVal exit_early_if_form_not_visible As Boolean = False)
    End Sub
    Public Function PosnToNumeric(ByRef posn As String) As Integer
        Return 0
    End Function
    Public Sub ObjectUnpack(ByRef a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByRef record As Integer)
    End Sub
    Public Function ObjectPack(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer) As String
    End Function
    Public Sub LabelUnpack(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer, ByVal initialise As Boolean)
    End Sub
    Public Function CanvasPack(ByVal tmp_doc As Integer, ByVal tmp_page As Integer, ByVal real As Boolean, ByVal adjust_item_xpos As Integer, ByVal adjust_item_ypos As Integer) As String
    End Function
    Public Function LabelPack(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer) As String
    End Function
    Public Sub LinkUnpack(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer, ByVal store_flag As Boolean)
    End Sub
    Public Function LinkPack(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer) As String
    End Function
    Public Function LinkStylePack(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer, ByVal descriptor As Boolean) As String
    End Function
    Public Function TextStylePack(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer, ByVal descriptor As Boolean) As String
    End Function
    Public Sub LinkStyleUnpack(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByRef record As Integer)
    End Sub
    Public Function FnLinkStyleUnpack(ByVal a As String) As Module1.link_style
    End Function
    Public Function FnTextStyleUnpack(ByVal a As String) As Module1.text_style
    End Function
    Public Sub TextStyleUnpack(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer)
    End Sub
    Public Function ShapeUnpack2(ByVal a As String) As Module1.shape_object
    End Function
    Public Sub ShapeUnpack(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer)
    End Sub
    Public Sub PenUnpack2(ByVal a As String, ByRef tmp_script_table_entry As script, ByVal pt_index As Integer)
    End Sub
    Public Sub BrushUnpack2(ByVal a As String, ByRef tmp_script_table_entry As script, ByVal bt_index As Integer)
    End Sub
    Public Sub GradientBrushUnpack2(ByVal a As String, ByRef tmp_script_table_entry As script, ByVal bt_index As Integer)
    End Sub
    Public Sub CommandUnpack2(ByRef a As String, ByRef tmp_script_table_entry As script, ByVal ct_index As Integer, ByVal lookup_pen_brush_refs As Boolean, ByVal lookup_script_refs As Boolean, ByVal insert_before_options As Boolean, ByRef byref_tb_table() As gp_texturebrush)
    End Sub
    Public Function AddTextureBrush(ByVal name As String, ByRef local_tb_table() As gp_texturebrush) As Integer
    End Function
    Public Sub AlignUnpack(ByVal a As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal tmp_script_table_index As Integer)
    End Sub
    Public Sub AlignUnpack2(ByVal a As String, ByRef tmp_script_table As Module1.script, ByVal at_index As Integer)
    End Sub
    Public Function ScriptHeaderPack(ByRef local_script As Module1.script) As String
    End Function
    Public Sub ScriptHeaderUnpack(ByVal a As String, ByVal tmp_doc As Integer, ByVal tmp_page As Integer, ByVal index As Integer)
    End Sub
    Public Function PathNameToIndex2(ByVal path_name As String, ByRef tmp_script_table As Module1.script, ByRef cmdstring As String, ByVal show_error As Boolean) As Integer
    End Function
    Public Function ScriptNameToIndex(ByVal tmp_doc As Integer, ByVal tmp_page As Integer, ByVal script_name As String, ByRef a As String) As Integer
    End Function
    Public Function ScriptNameToIndex2(ByRef script_table() As script, ByVal script_table_count As Integer, ByVal script_name As String, ByRef a As String, ByVal show_error As Boolean) As Integer
    End Function
    Public Sub SetBrushIndexAndType(ByVal brush_name As String, ByRef tmp_script_table As script, ByRef command_table_entry As gp_cmd, ByRef cmdstring As String, ByVal show_error As Boolean)
    End Sub
    Public Function TextureBrushNameToIndex(ByVal tb_name As String, ByRef cmdstring As String, ByVal show_error As Boolean, ByRef local_tb_table() As gp_texturebrush) As Integer
    End Function
    Public Function PenNameToIndex(ByVal pen_name As String, ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal tmp_script_table_index As Integer, ByRef cmdstring As String) As Integer
    End Function
    Public Function PenNameToIndex2(ByVal pen_name As String, ByRef tmp_script_table As script, ByRef cmdstring As String, ByVal show_error As Boolean) As Integer
    End Function
    Public Sub AsyncMsgbox(ByVal message As String, Optional ByVal startposition As FormStartPosition = FormStartPosition.CenterScreen, Optional ByVal topmost As Boolean = True)
    End Sub
    Public Sub ScriptUnpack2(ByVal a As String, ByRef tmp_script_table_entry As script)
    End Sub
    Public Sub Path_listInit(ByRef tmp_script_table_entry As script)
    End Sub
    Public Sub AddPathToPath_list(ByRef tmp_script_table_entry As script, ByVal pt As Integer)
    End Sub
    Public Sub PathUnpack2(ByVal a As String, ByRef tmp_script_table_entry As script, ByVal ptindex As Integer)
    End Sub
    Public Sub IncPathTableCount(ByRef tmp_script_table_entry As script)
    End Sub
    Public Sub IncPathStringTableCount(ByRef tmp_script_table_entry As script, ByVal tmp_path_table_index As Integer)

    End Sub
    Public Function ShapePack(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer) As String
    End Function
    Public Function ScriptPack(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal record As Integer) As String
    End Function
    Public Function ScriptPack2(ByRef tmp_script As Module1.script) As String
    End Function
    Public Function StringPack(ByVal a As String) As String
    End Function
    Public Function NumPack(ByVal z As Single) As String
    End Function
    Public Function TagBitsPack(ByVal z As Integer) As String
    End Function
    Public Function BoolPack(ByVal z As Boolean) As String
    End Function
    Public Function TypePack(ByVal z As Integer) As String
    End Function
    Public Function LockedPack(ByVal z As Boolean) As String
    End Function
    Public Function LabelXPack(ByRef tmp_doc As Integer, ByRef tmp_page As Integer, ByVal z As Integer) As String
    End Function
    Public Function ColorPack(ByVal z As Integer) As String
    End Function
    Public Function NodePack(ByVal nodelist As String) As String
    End Function
    Public Sub SetLinkStyleIndexForAllLinks()
    End Sub
    Public Sub SetPaintScriptIndexes(ByVal tmp_doc As Integer, ByVal tmp_page As Integer)
    End Sub
    Public Sub SetScriptReferences(ByVal tmp_doc As Integer, ByVal tmp_page As Integer)
    End Sub
    Public Sub SetPaintScriptIndexes2(ByRef script_table() As script, ByRef script_table_count As Integer)
    End Sub
    Public Sub SetAllMatchingLabelsToSpecifiedTextStyle(ByVal sel_index As Integer)
    End Sub
    Public Sub RoundedRectangleGradientFill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color2 As Integer, ByVal transparency2 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal shape_variant As Integer, ByVal fillx1 As Integer, ByVal filly1 As Integer, ByVal fillx2 As Integer, ByVal filly2 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)

    End Sub
    Public Sub RoundedDiamondGradientFill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color2 As Integer, ByVal transparency2 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal shape_variant As Integer, ByVal fillx1 As Integer, ByVal filly1 As Integer, ByVal fillx2 As Integer, ByVal filly2 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub ParallelogramGradientFill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color2 As Integer, ByVal transparency2 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal shape_variant As Integer, ByVal fillx1 As Integer, ByVal filly1 As Integer, ByVal fillx2 As Integer, ByVal filly2 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub RoundedDiamondPlainFill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color2 As Integer, ByVal transparency2 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal shape_variant As Integer, ByVal fillx1 As Integer, ByVal filly1 As Integer, ByVal fillx2 As Integer, ByVal filly2 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub ParallelogramPlainFill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color2 As Integer, ByVal transparency2 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal shape_variant As Integer, ByVal fillx1 As Integer, ByVal filly1 As Integer, ByVal fillx2 As Integer, ByVal filly2 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub RoundedRectanglePlainfill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal shape_variant As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub TrianglePlainfill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal shape_variant As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub TriangleGradientFill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color2 As Integer, ByVal transparency2 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal shape_variant As Integer, ByVal fillx1 As Integer, ByVal filly1 As Integer, ByVal fillx2 As Integer, ByVal filly2 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub CircleGradientFill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color2 As Integer, ByVal transparency2 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal fillx1 As Integer, ByVal filly1 As Integer, ByVal fillx2 As Integer, ByVal filly2 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub CirclePlainFill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub HorizontalTube(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub HorizontalLine(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub VerticalLine(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub VerticalTube(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub HTube2GradientFill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color2 As Integer, ByVal transparency2 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal shape_variant As Integer, ByVal fillx1 As Integer, ByVal filly1 As Integer, ByVal fillx2 As Integer, ByVal filly2 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Public Sub VTube2GradientFill(ByRef g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal scalex As Single, ByVal scaley As Single, ByVal bwidth As Single, ByVal arcsize As Integer, ByVal color1 As Integer, ByVal transparency1 As Integer, ByVal color2 As Integer, ByVal transparency2 As Integer, ByVal color3 As Integer, ByVal transparency3 As Integer, ByVal shape_variant As Integer, ByVal fillx1 As Integer, ByVal filly1 As Integer, ByVal fillx2 As Integer, ByVal filly2 As Integer, ByVal border_style As Integer, ByVal border_dash_cap As Integer, ByVal resolution_scale_factor_int As Integer)
    End Sub
    Private Sub TriangleDashD(ByVal target As Object, ByVal value1 As Single, ByVal value2 As Single, ByVal value3 As Single, ByVal value4 As Single, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer, ByVal value13 As Integer, ByVal value14 As Integer)
    End Sub
    Private Sub TrianglePlainDashB(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer, ByVal value13 As Integer, ByVal value14 As Integer, ByVal value15 As Integer)
    End Sub
    Private Sub TrianglePlainDashC(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer, ByVal value13 As Integer, ByVal value14 As Integer, ByVal value15 As Integer)
    End Sub
    Private Sub RoundedDiamondGradFillDashC(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer, ByVal value13 As Integer, ByVal value14 As Integer)
    End Sub
    Private Sub RoundedDiamondGradFillDashD(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer)
    End Sub
    Private Sub ParallelogramGradFillDashC(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer, ByVal value13 As Integer, ByVal value14 As Integer)
    End Sub
    Private Sub ParallelogramPlainDashB(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer)
    End Sub
    Private Sub RoundedRectangleGradFillDashC(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer, ByVal value13 As Integer, ByVal value14 As Integer)
    End Sub
    Private Sub FillSegmentA(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Single, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer)
    End Sub
    Private Sub FillSegmentB(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Single, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer)
    End Sub
    Private Sub FillSegmentC(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Single, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer, ByVal flag As Boolean)
    End Sub
    Private Sub FillSegmentD(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Single, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer)
    End Sub
    Private Sub FillSegmentE(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Single, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer)
    End Sub
    Private Sub FillSegmentF(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Single, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer)
    End Sub
    Private Sub PlainOutlineA(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer)
    End Sub
    Private Sub PlainOutlineB(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer)
    End Sub
    Private Sub BevelRectangleA(ByVal target As Object, ByVal bounds As System.Drawing.Rectangle, ByVal value1 As Integer, ByVal value2 As Integer)
    End Sub
    Private Sub BevelRectangleB(ByVal target As Object, ByVal bounds As System.Drawing.Rectangle, ByVal value1 As Integer)
    End Sub
    Private Sub BevelRectangleC(ByVal target As Object, ByVal bounds As System.Drawing.Rectangle, ByVal value1 As Integer, ByVal value2 As Integer)
    End Sub
    Private Sub BevelRectangleD(ByVal target As Object, ByVal bounds As System.Drawing.Rectangle, ByVal value1 As Integer, ByVal value2 As Integer)
    End Sub
    Private Sub DrawShapeVariantA(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Single, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer)
    End Sub
    Private Sub DrawShapeVariantB(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Single, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer)
    End Sub
    Private Sub DrawShapeVariantC(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Single, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer)
    End Sub
    Private Sub DrawShapeVariantD(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Single, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer)
    End Sub
    Private Sub DrawShapeVariantE(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Single, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer)
    End Sub
    Private Sub DrawShapeVariantF(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Single, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer)
    End Sub
    Private Sub DrawShapeVariantG(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Single, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer, ByVal flag As Boolean)
    End Sub
    Private Sub DrawShapeVariantH(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Single, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer)
    End Sub
    Private Sub DrawShapeVariantI(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Single, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer)
    End Sub
    Private Sub DrawCircleVariant(ByVal target As Object, ByVal value1 As Single, ByVal value2 As Single, ByVal value3 As Single, ByVal value4 As Single, ByVal value5 As Integer, ByVal value6 As Integer, ByVal value7 As Integer, ByVal value8 As Integer, ByVal value9 As Integer, ByVal value10 As Integer, ByVal value11 As Integer, ByVal value12 As Integer)
    End Sub
    Private Sub DrawBarVariant(ByVal target As Object, ByVal value1 As Integer, ByVal value2 As Integer, ByVal value3 As Integer, ByVal value4 As Integer, ByVal value5 As Integer, ByVal value6 As Integer)
    End Sub
    Private Sub OutlineRectangleA(ByVal target As Object, ByVal bounds As System.Drawing.Rectangle)
    End Sub
    Private Sub OutlineRectangleB(ByVal target As Object, ByVal bounds As System.Drawing.Rectangle)
    End Sub
    Private Sub OutlineRectangleC(ByVal target As Object, ByVal bounds As System.Drawing.Rectangle)
    End Sub
    Private Sub OutlineRectangleD(ByVal target As Object, ByVal bounds As System.Drawing.Rectangle)
    End Sub
    Private Sub OutlineRectangleE(ByVal target As Object, ByVal bounds As System.Drawing.Rectangle)
    End Sub
    Public Sub SetProxy()
    End Sub
    Public Sub ReadLicenseFeatures()
    End Sub
    Public Function Decode(ByVal ciphertext As String, ByVal password As String) As String
    End Function
    Public Function Encode(ByVal plainText As String, ByVal password As String) As String
    End Function
    Public Function GetNetworkNotepadUserApplicationDataFolder() As String
    End Function
    Public Function GetNetworkNotepadCommonApplicationDataFolder() As String
    End Function
    Public Sub FilePageSeekChop(ByVal a As String)
    End Sub
    Public Function IntLimit(ByVal value As Integer, ByVal limit As Integer) As Integer
    End Function
    Public Sub DiagramModified(ByRef tmp_doc As Integer, ByRef tmp_page As Integer)
    End Sub
    Public Function GetUserName() As String
    End Function
    Public Function GetWebsitePath() As String
    End Function
    Public Function DeExclamation(ByVal strin As String) As String
    End Function
    Public Function HexDump(ByVal indat As String) As String
    End Function
    Public Function hexasciidump(ByVal indat As String) As String
    End Function
    Public Function IdTextStyle(ByRef source_label As vlabel, ByVal scale_factor As Integer) As Integer
    End Function
    Public Sub RecursivelyAdjustLockedRelativesPositionAndScale(ByVal index As Integer, ByVal x_scale_adjustment As Single, ByVal y_scale_adjustment As Single, ByVal enable_undo_redo As Boolean)
    End Sub
    Public Sub AdjustUnlockedRelativesPosition(ByVal index As Integer, ByVal x_adjustment As Single, ByVal y_adjustment As Single, ByVal angle As Single, ByVal enable_undo_redo As Boolean)
    End Sub
    Public Sub AdjustLockedLabelScale(ByVal relative_label As Integer, ByVal x_scale_adjustment As Single, ByVal y_scale_adjustment As Single, ByVal enable_undo_redo As Boolean)
    End Sub
    Public Sub ConvertDefaultFontToNormalFont(ByVal index As Integer)
    End Sub
    Public Function AlignmentTableEntryPack(ByRef tmp_alignment_table As alignment_table_entry) As String
    End Function
    Public Sub SetGlobalCustomColorsFromRegistry()
    End Sub
    Public Sub SaveGlobalCustomColorsToRegistry()
    End Sub
    Public Function PreProcessFractionalDecimalText(ByVal indata As String) As String
    End Function
    Public Function ValidateNumeric(ByVal a As String, ByVal min As Double, ByVal max As Double) As Double
    End Function
    Public Function ValidateNumericTextbox(ByRef txtbox As TextBox, ByVal minimum As Double, ByVal maximum As Double, ByVal blank_allowed As Boolean) As Boolean
        Return True
    End Function
    Public Function ValidateNumericToolStripTextBox(ByRef txtbox As ToolStripTextBox, ByVal minimum As Double, ByVal maximum As Double, ByVal blank_allowed As Boolean) As Boolean
        Return True
    End Function
    Public Function GetFreeLabel() As Integer
    End Function
    Public Sub IncLabelTableCount(ByRef tmp_doc As Integer, ByRef tmp_page As Integer)
    End Sub
    Public Function GetIndexOfScriptOrShapeInLibraryList(ByVal target_name As String) As Integer
    End Function
    Public Function GetLineNoOfObjectStatement(ByVal index As Integer) As Integer
    End Function
    Public Function GetLineNoOfScriptStatement(ByVal target_name As String, ByVal index As Integer) As Integer
    End Function
    Public Function GetLineNoOfShapeStatement(ByVal target_name As String, ByVal index As Integer) As Integer
    End Function
    Public Sub GetMouseDownOffsetsFromBuffer()
    End Sub
    Public Sub SetSaveVersion(ByVal tmp_doc As Integer, ByVal v As Double)
    End Sub
    Public Sub SetLinkStylesTableFallbackDashedRedLineEntry(ByRef link_styles_table_first_entry As link_style)
    End Sub
    Public Function UpgradeCustomCaps1358(ByVal a As String) As String
    End Function
    Public Function UpgradeLegacyArrowStyles1359(ByVal a As String) As String
    End Function
    Public Function AngleFromOrigin2(ByVal x As Long, ByVal y As Long, ByVal centrex As Integer, ByVal centrey As Integer) As Double
    End Function
    Public Function DistanceToSegment(ByVal ptx As Single, ByVal pty As Single, ByVal p1x As Single, ByVal p1y As Single, ByVal p2x As Single, ByVal p2y As Single) As Single
    End Function
    Public Sub SetUpIconPenFromLinkStyle(ByRef mypen As Pen, ByRef local_link_style As link_style, ByRef Error_catcher As Boolean, ByVal intersect_override As Integer, ByVal solid_endcaps_scale_fix As Single)
    End Sub
    Public Sub SetPenDashStyle(ByRef tmp_pen As Pen, ByVal dashstyle As Integer)
    End Sub
    Public Sub SetPenLineJoin(ByRef tmp_pen As Pen, ByVal tmp_join As Integer)
    End Sub
    Public Sub CanvasFrmCaption()
    End Sub
    Public Sub LibraryFrmCaption()
    End Sub
    Public Function GetCountryCode() As String
    End Function
    Public Sub BrowseHelp(ByVal section As String)
    End Sub
    Public Function GetZoomComboIndexFromScaleAndResolution(ByVal Scale As Single, ByVal Resolution As Integer) As Integer
    End Function
    Public Function GetNearestComboIndexFromScaleAndResolution(ByVal Scale As Single, ByVal Resolution As Integer) As Integer
    End Function
    Public Sub ValidatePositionOnScreen(ByRef refleft As Integer, ByRef refwidth As Integer, ByRef reftop As Integer, ByRef refheight As Integer)
    End Sub
    Public Sub BuildAllTextureBrushes(ByRef ref_script_table() As script, ByVal script_table_count As Integer, ByVal scale_factor As Integer, ByRef byref_tb_table() As gp_texturebrush)
    End Sub
    Public Sub InitNewLabel(ByVal tmp_doc As Integer, ByVal tmp_page As Integer, ByVal index As Integer)
    End Sub
    Public Sub EnableUndo(ByVal transaction_text As String, ByVal docno As Integer)
    End Sub
    Public Sub DisableUndo()
    End Sub
    Public Sub EnableRedo(ByVal transaction_text As String, ByVal docno As Integer)
    End Sub
    Public Sub DisableRedo()
    End Sub
    Public Function GetLockFilename(ByRef tmpfilename As String) As String
    End Function
    Public Sub LockReminder()
    End Sub
    Public Sub AsyncMsgboxSplit(ByVal message As String, Optional ByVal startposition As FormStartPosition = FormStartPosition.CenterScreen, Optional ByVal topmost As Boolean = True)

    End Sub
#End Region

#Region "Library window"
    ''' <summary>
    ''' script_string is one line of an object's script, as the library reads it.
    ''' </summary>
    Partial Structure script
        Dim script_string As String
    End Structure
    Public Const EMPTY As String = ""
    ''' <summary>
    ''' Marks an index that holds no value (no drag in progress, no library).
    ''' </summary>
    Public Const NOT_SET As Integer = -1
    ''' <summary>
    ''' Library bank types; any other bank type is a picture bank.
    ''' </summary>
    Public Const SINGLE_BANK As Integer = 1
    Public Const EXTENDED_BANK As Integer = 2
    Public Const DOUBLE_BANK As Integer = 3
    ''' <summary>
    ''' Objects in a bank of each type: one alphanumeric set of 36, digits with both letter cases,
    ''' two sets, and the 256 labels a picture bank holds at most.
    ''' </summary>
    Public Const LIBRARY_SINGLE_OBJECT_COUNT As Integer = 36
    ''' <summary>
    ''' 36 is 10 digits plus 26 letters, 62 is 10 + 26 + 26 when both letter cases count, and 72 is
    ''' 2 × 36. The picture count of 256 is also the upper limit MakeSafePictureArray clamps to.
    ''' </summary>
    Public Const LIBRARY_EXTENDED_OBJECT_COUNT As Integer = 62
    Public Const LIBRARY_DOUBLE_OBJECT_COUNT As Integer = 72
    Public Const LIBRARY_PICTURE_COUNT As Integer = 256
    ''' <summary>
    ''' Library_State: how a library loads. Any other state loads nothing.
    ''' </summary>
    Public Const SLOW_LOAD As Integer = 1
    Public Const FULL_LIBRARY_BOOK_LOAD As Integer = 2
    Public Const SCRIPT_ONLY_SLOW_LOAD As Integer = 3
    Public Const SCRIPT_ONLY_BOOK_LOAD As Integer = 4
    ''' <summary>
    ''' Library_Changed: how a library has changed since it was read or written.
    ''' </summary>
    Public Const NOT_CHANGED_TEXT As Integer = 0
    Public Const CHANGE_BY_METHOD_USED As Integer = 1
    Public Const CHANGED_SELECTION As Integer = 2
    Public Const CHANGED_SCRIPT As Integer = 3
    Public Const CHANGED_CUT_SELECTION As Integer = 4
    Public Const CHANGED_REBUILD_LIBRARY As Integer = 5
    ''' <summary>
    ''' library_bank_status while pictures are built: read back, or written.
    ''' </summary>
    Public Const Library_Read As Integer = 1
    Public Const Library_Write As Integer = 2
    ''' <summary>
    ''' ClearPictures: before a library loads, and once it has loaded.
    ''' </summary>
    Public Const LOAD_LIBRARY As Integer = 1
    Public Const CLEAR_LIBRARY As Integer = 2
    Public Const RESET_LIBRARY As Integer = 1
    ''' <summary>
    ''' Places in an object's fields (name, colour, width, height): the colour is the second item of
    ''' a shape Collection; width and height are items 2 and 3 of a decoded line. A decoded script
    ''' line holds name, script, picture number and revision.
    ''' </summary>
    Public Const SHAPE_OBJECT_COLOR As Integer = 2
    Public Const SHAPE_PICTURE_SHAPE_WIDTH As Integer = 2
    Public Const SHAPE_PICTURE_SHAPE_HEIGHT As Integer = 3
    Public Const SHAPE_SCRIPT_PICTURE_NUMBER As Integer = 2
    Public Const COLOR_WHITE As Integer = &HFFFFFF
    ''' <summary>
    ''' Object labels count in base 36: ten digits, then the letters from a.
    ''' </summary>
    Public Const n_numbers As Integer = 10
    Public Const LowestAlpha36Index As Integer = 10
    ''' <summary>
    ''' 97 is the character code of "a", so subtracting it maps a to 0 and z to 25 in
    ''' Alpha_String_num.
    ''' </summary>
    Public Const ASCII_LOWERCASE_A As Integer = 97
    Public Const alpha_numeric_1_low_character As Integer = 10
    Public Const alpha_num_1 As Integer = 1
    ''' <summary>
    ''' A ReadOnly module field is set once, when the module is initialised, and cannot be
    ''' reassigned later; it holds the system's default cursor.
    ''' </summary>
    Public ReadOnly SET_MODE_RESET As Cursor = Cursors.Default
    Public Structure netpad_options
        Dim library_read_only As Boolean
        Dim Pen_Size_Limit As Boolean
        Dim Debug_Library As Boolean
    End Structure
    Public Netpad_Option As netpad_options
    ''' <summary>
    ''' The open libraries, and the program's working window (the diagram window).
    ''' </summary>
    Public libraries As New LibraryList
    ''' <summary>
    ''' My.Forms.Canvas returns the default instance of the Canvas form, creating it on first use
    ''' and again after it has been disposed, so merely reading WorkingFrm can create the window.
    ''' </summary>
    Public ReadOnly Property WorkingFrm() As Canvas
        Get
            Return My.Forms.Canvas
        End Get
    End Property
    Public ErrorString As String
    ''' <summary>
    ''' The text of the next notice sent to the output.
    ''' </summary>
    Public Cat As String
    ''' <summary>
    ''' The colour is kept as text in VB hexadecimal literal form; Val("&amp;HFFFFFF") turns it into
    ''' the number 16777215.
    ''' </summary>
    Public labeleditor_background_color As String = "&HFFFFFF"
    Public library_form_drawing_index As Integer
    Public line_number_char_index As Integer
    ''' <summary>
    ''' The library window's picture boxes (1-based), library_pictureboxes to a row.
    ''' </summary>
    Public pics As New Microsoft.VisualBasic.Collection
    Public library_pictureboxes As Integer = 6
    Public library_width As Integer = 6
    Public library_height As Integer = 6
    ''' <summary>
    ''' AddToRecentFiles keeps the most recently added file first.
    ''' </summary>
    Public recent_files As New List(Of String)

    ''' <summary>
    ''' Reads a library file into a new library and returns its key.
    ''' </summary>
    Public Function OpenLibraryFromFile(ByVal file As String) As Integer
        ' ReadFromFile runs before AddLibrary, so if reading throws, the exception reaches the
        ' caller and nothing is added to libraries.
        Return libraries.AddLibrary(LibraryRecord.ReadFromFile(file))
    End Function
    ''' <summary>
    ''' The key of the library at a place in the list, or NOT_SET when there is none.
    ''' </summary>
    Public Function ReadLibraryKey(ByVal index As Integer) As Integer
        ' The key is the place itself: a library at place 3 gives 3, an empty place gives NOT_SET
        ' (-1).
        If (libraries.libs(index) Is Nothing) Then
            Return NOT_SET
        End If
        Return index
    End Function
    ''' <summary>
    ''' Sends one output command (TEXT, BOX, ...) to the debug window's list.
    ''' </summary>
    Public Sub SendOutput(ByVal command As String)
        ' Each call appends one item to the end of the debug window's list; My.Forms.DebugFrm
        ' creates that form if it does not exist yet, and items are never removed here.
        My.Forms.DebugFrm.List.Items.Add(command)
    End Sub
    ''' <summary>
    ''' Empties the library window's picture boxes; once a library is cleared they are hidden too.
    ''' </summary>
    Public Sub ClearPictures(ByVal mode As Integer)
        For Each pic As PictureBox In pics
            pic.Image = Nothing
            If (mode = CLEAR_LIBRARY) Then
                pic.Visible = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' A picture number kept within the 0 to LIBRARY_PICTURE_COUNT pictures a library holds.
    ''' </summary>
    Public Function MakeSafePictureArray(ByVal number As Object) As Integer
        ' CInt converts whatever the Object holds: 300 becomes 256, -5 becomes 0, 2.5 rounds to
        ' the even 2 and Nothing gives 0, while text that is not a number makes CInt throw. Both
        ' limits are inclusive, so 256 itself passes through unchanged.
        Return Math.Max(0, Math.Min(LIBRARY_PICTURE_COUNT, CInt(number)))
    End Function
    Public Function NullInd(ByVal value As Object) As Object
        ' Both Nothing and DBNull.Value come back as Nothing, so callers need one test instead of
        ' two; every other value is returned as it is.
        If (value Is Nothing OrElse IsDBNull(value)) Then
            Return Nothing
        End If
        Return value
    End Function
    ''' <summary>
    ''' The number a drag text starts with ("12_" gives 12).
    ''' </summary>
    Public Function NumOffset(ByVal drag_text As String) As Integer
        ' Only the part before the first "_" is read, and Val takes the leading number from it:
        ' "12_a" gives 12, "12" with no underscore also gives 12, "7.9_x" gives 8 after CInt
        ' rounds, and "abc_1" gives 0.
        Return CInt(Val(Split(drag_text, "_")(0)))
    End Function
    ''' <summary>
    ''' The text left once the leading spaces and digits are taken off.
    ''' </summary>
    Public Function ILtrim(ByVal text As String) As String
        ' LTrim drops only leading spaces, then every leading digit goes: "  12ab3" becomes "ab3".
        ' Spaces after the digits stay, so "12 ab" gives " ab".
        Return LTrim(text).TrimStart("0123456789".ToCharArray())
    End Function
    ''' <summary>
    ''' The number of a letter: a to z give 0 to 25, A to Z give 26 to 51, anything else 52.
    ''' </summary>
    Public Function Alpha_String_num(ByVal text As String) As Integer
        ' Only the first character counts, and the text must hold at least one character or
        ' Chars(0) throws. Examples: "c" gives 99 - 97 = 2, "C" gives 67 - 65 + 26 = 28, and "5"
        ' or "_" gives 52.
        Dim letter As Char = text.Chars(0)
        If (letter >= "a"c And letter <= "z"c) Then
            Return Asc(letter) - ASCII_LOWERCASE_A
        ElseIf (letter >= "A"c And letter <= "Z"c) Then
            Return Asc(letter) - Asc("A"c) + 26
        End If
        Return 52
    End Function
    ''' <summary>
    ''' The picture number a picture box's name holds.
    ''' </summary>
    Public Function Source_num(ByVal name As String) As Integer
        ' Val reads digits from the start of the name only: "12" and "12abc" give 12, but a name
        ' that begins with a letter, such as "pic12", gives 0.
        Return CInt(Val(name))
    End Function
    ''' <summary>
    ''' The selection runs from the library object the pointer is on (library_object_pointer) over
    ''' the places of shape_array. A paste needs something cut first.
    ''' </summary>
    Public Function CreateArrayFromSelection(ByVal library As LibraryRecord, ByVal highlighted As Integer, ByVal paste As Boolean, ByVal source As String, ByRef shape_array() As Integer, ByRef start_index As Integer) As Boolean
        ' start_index is ByRef and set before any check, so the caller receives the start place
        ' even when the function returns False.
        start_index = library_object_pointer
        ' objects.Length - 1 is the last place, and the selection covers start_index through
        ' start_index + highlighted. With places 0 to 36 and highlighted 2, a start of 34 fits (34
        ' to 36), a start of 35 would reach 37 and is refused, and any start below 1 is refused as
        ' well.
        If (start_index < 1 Or start_index + highlighted > library.object_library_shapes.objects.Length - 1) Then
            Return False
        End If
        ' A paste with nothing buffered is refused, since PasteSelection would have nothing to
        ' write.
        If (paste And zcopy_count = 0) Then
            Return False
        End If
        ' highlighted is one less than the number of places, so highlighted + 1 entries are
        ' written; shape_array must already have at least that many slots.
        For index As Integer = 0 To highlighted
            shape_array(index) = start_index + index
        Next
        Return True
    End Function
    ''' <summary>
    ''' Copies the objects at the places of shape_array into copy_buffer and, when remove is set,
    ''' leaves their places blank.
    ''' </summary>
    Public Sub CutSelection(ByVal library As LibraryRecord, ByVal highlighted As Integer, ByVal shape_array() As Integer, ByVal remove As Boolean, ByVal paste_kind As String)
        ' ReDim without Preserve discards the buffer's earlier contents, so each cut replaces the
        ' previous one instead of adding to it.
        ReDim copy_buffer(highlighted)
        For index As Integer = 0 To highlighted
            ' Each object is stored as text, its file lines joined with CRLF, the form
            ' PasteSelection splits apart again.
            copy_buffer(index) = Join(library.object_library_shapes.objects(shape_array(index)).FileLines().ToArray(), vbCrLf)
            If (remove) Then
                ' The copy is taken before the place is blanked, so the buffer holds the original
                ' object. If shape_array names the same place twice, the second copy is taken
                ' after the first blanking and holds the blank object.
                library.object_library_shapes.objects(shape_array(index)) = LibraryObject.Blank()
            End If
        Next
        ' highlighted + 1 is the number of entries just written, the limit PasteSelection obeys.
        zcopy_count = highlighted + 1
        object_paste_type = paste_kind
    End Sub
    ''' <summary>
    ''' Puts the objects of copy_buffer at the places of shape_array; the objects they replace go
    ''' on the undo stack as a new step. Without keep_buffer the buffer is emptied.
    ''' </summary>
    Public Sub PasteSelection(ByVal library As LibraryRecord, ByVal highlighted As Integer, ByVal x As Integer, ByVal y As Integer, ByVal shape_array() As Integer, ByVal keep_buffer As Boolean, ByVal type As String, ByVal multiple As Boolean, ByVal undo_stack As ArrayList, ByVal redraw As Boolean)
        ' The replaced objects are kept in a Collection keyed by their place number as text,
        ' forming one undo step.
        Dim undo As New Microsoft.VisualBasic.Collection

        ' No more than zcopy_count entries are pasted, even when more places are selected: with
        ' highlighted 4 (five places) and zcopy_count 3, only indexes 0 to 2 are written and the
        ' other two places keep their objects. With zcopy_count 0 the upper bound is -1 and
        ' nothing is pasted, though an empty step is still pushed below.
        For index As Integer = 0 To Math.Min(highlighted, zcopy_count - 1)
            ' Collection.Add throws on a duplicate key, so the pasted places must all differ; when
            ' a place repeats, the places before it in the loop have already been overwritten.
            undo.Add(library.object_library_shapes.objects(shape_array(index)).safe_shape_object, CStr(shape_array(index)))
            ' The object is rebuilt from the buffered text on every paste, so the same buffer can
            ' feed further pastes.
            library.object_library_shapes.objects(shape_array(index)) = LibraryObject.FromFileLines(Split(copy_buffer(index), vbCrLf))
        Next
        ' New steps go in at index 0, so the most recent undo step is always first.
        undo_stack.Insert(0, undo)
        ' type, multiple, x and y are left in module fields for use after this call returns.
        paste_type = type
        multipaste = multiple
        desired_left = x
        desired_top = y
        ' Resetting zcopy_count makes CreateArrayFromSelection refuse the next paste; the text
        ' stays in copy_buffer but no longer counts.
        If (Not keep_buffer) Then
            zcopy_count = 0
        End If
        If (redraw) Then
            ' Invalidate only marks the window for repainting; the drawing happens later, when its
            ' Paint event runs.
            WorkingFrm.Invalidate()
        End If
    End Sub
    Public Sub AddToRecentFiles(ByVal file As String)
        ' Remove deletes the first equal entry and does nothing when the file is absent, so
        ' re-adding moves a file to the front: [b, a] plus "a" becomes [a, b]. The comparison is
        ' case-sensitive, so "A.txt" and "a.txt" count as different files, and no length limit is
        ' applied here.
        recent_files.Remove(file)
        recent_files.Insert(0, file)
    End Sub
    ''' <summary>
    ''' Opens the help page of a section, a page in the help folder beside the program.
    ''' </summary>
    Public Sub DisplayHelpPage(ByVal section As String)
        ' The path is the program's folder, then "help", then the section in lower case with
        ' ".htm": section "Links" opens help\links.htm. Process.Start is given that document path
        ' rather than a program to run.
        Process.Start(System.IO.Path.Combine(Application.StartupPath, "help", LCase(section) & ".htm"))
    End Sub
#End Region

End Module
End Namespace
