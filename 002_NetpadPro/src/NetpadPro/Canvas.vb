' Declares the Canvas window as a Windows Forms Form and everything it holds: references to its
' menus, toolbars, dialogs, timers and other controls, a long run of private state fields, and
' several Win32 imports from user32 and gdi32. A field marked WithEvents sends its object's events
' to any method of the class whose Handles clause names that field, so the wiring follows whatever
' object the field refers to at the moment. None of the fields has an initializer, so each one
' starts at its type's default, which is zero, False, Nothing or a zeroed structure. Any code that
' reads a field before something assigns it gets that default. The Declare statements are resolved
' through platform invoke when each is first called, and the imported printing and PdfSharp
' namespaces put their types in scope for the class's code.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf


Namespace NetpadPro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Canvas
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ''' <summary>
    ''' An IContainer disposes every component added to it when the container itself is disposed.
    ''' The field has no initializer, so it is Nothing until assigned, and any Dispose routine has
    ''' to test it before calling Dispose on it.
    ''' </summary>
    Private Components As System.ComponentModel.IContainer
    ''' <summary>
    ''' A Handles clause naming this field connects a method to the strip's events. Assigning
    ''' another ToolStrip to the field moves those handlers to the new object, and assigning Nothing
    ''' detaches them. The same holds for every WithEvents field that follows.
    ''' </summary>
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents CanvasMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Visual Basic Collection is one-based, so Item(1) is the first entry. It stores Object, so
    ''' values come back as Object and need converting. String keys are compared without regard to
    ''' case, and adding a key that is already present throws ArgumentException. The field is Public
    ''' with no New, so it is Nothing until some code assigns a collection to it.
    ''' </summary>
    Public shape2_collection As Collection
    'the toolset this window uses, counted from one (set by the Options dialog)
    Public local_toolset As Integer

    ''' <summary>
    ''' Visual Basic checks Integer arithmetic for overflow by default. Incrementing this counter
    ''' past 2,147,483,647 therefore raises OverflowException instead of wrapping to a negative
    ''' number.
    ''' </summary>
    Private ZoomCounter As Integer
    Private LastFileName As String
    ''' <summary>
    ''' Short holds -32,768 to 32,767. Under Option Strict, putting an Integer into it needs CShort,
    ''' and CShort of an Integer variable holding 40000 throws OverflowException rather than
    ''' wrapping. This applies to every Short field here, such as KeyState, GridSpacing, LineWeight
    ''' and TabWidth.
    ''' </summary>
    Private DragStep As Short
    Private KeyState As Short
    Private CurrentSelection As Selection
    Private PageNumber As Integer
    Private DiagramTitle As String
    ''' <summary>
    ''' Declared as Long, the type FileInfo.Length returns, so a length above 2,147,483,647 bytes
    ''' fits without conversion. Narrowing it to Integer with CInt would throw OverflowException for
    ''' such a value.
    ''' </summary>
    Private FileSize As Long
    ''' <summary>
    ''' DateTime.Ticks counts 100-nanosecond units, while Stopwatch.ElapsedTicks counts units of
    ''' Stopwatch.Frequency. A Long tick value taken from one of these cannot be compared or
    ''' subtracted meaningfully against one taken from the other, and this holds for every Long tick
    ''' field in the class.
    ''' </summary>
    Private LastModifiedTicks As Long
    Private TemplateName As String
    Private ScrollOffsetX As Integer
    Private ScrollOffsetY As Integer
    ''' <summary>
    ''' With Integer operands, / yields a Double and \ truncates. For a value of 150, 150 / 100
    ''' gives 1.5 and 150 \ 100 gives 1, so the operator chosen decides whether a 150 percent value
    ''' scales by one and a half or by one.
    ''' </summary>
    Private ZoomPercent As Integer
    ''' <summary>
    ''' Starts at 0. With that value, x \ GridSpacing and x Mod GridSpacing throw
    ''' DivideByZeroException, while x / GridSpacing returns Infinity because / produces a Double.
    ''' </summary>
    Private GridSpacing As Short
    Private ObjectCount As Integer
    Private LinkCount As Integer
    Private MouseDownX As Integer
    Private MouseDownY As Integer
    ''' <summary>
    ''' Boolean fields start False, so every flag in the class reads as off until something sets it.
    ''' </summary>
    Private IsDragging As Boolean
    Private IsDirty As Boolean
    ''' <summary>
    ''' A Cursor created from a file or stream owns a native cursor handle and implements
    ''' IDisposable. The shared cursors from the Cursors class belong to the framework and are not
    ''' disposed by callers. PanCursor and each other Cursor field starts as Nothing.
    ''' </summary>
    Private PanCursor As System.Windows.Forms.Cursor
    Private DragStartX As Integer
    Private DragStartY As Integer
    Private DragStartIndex As Integer
    Private ResizeCursor As System.Windows.Forms.Cursor
    Private GridOriginX As Integer
    Private GridOriginY As Integer
    Private PageWidth As Integer
    Private PageHeight As Integer
    Private MarginLeft As Integer
    Private MarginTop As Integer
    Private ObjectIndex As Integer
    Private LinkIndex As Integer
    Private IsLoading As Boolean
    Private LastSaveTicks As Long
    Private UndoDepth As Integer
    Private RedoDepth As Integer
    Private SnapDistance As Integer
    Private ClipboardToken As Long
    Private StartTicks As Long
    Private ElapsedTicks As Long
    Private FrameTicks As Long
    Private IsPrinting As Boolean
    Private PrintPage As Integer
    Private PrintPageCount As Integer
    Private LineWeight As Short
    Private FontWeightCode As Short
    Private IsLocked As Boolean
    Private IsReadOnly As Boolean
    Private TemplateIndex As Integer
    Private TabWidth As Short
    Private IsTabPanelVisible As Boolean
    Private LastPageIndex As Integer
    Private HoverPageIndex As Integer
    Private HoverX As Integer
    Private HoverY As Integer
    Private LastEditTicks As Long
    Private ZoomStep As Integer
    Private ScrollStep As Integer
    Private VisibleRowCount As Integer
    ''' <summary>
    ''' An array declared with empty parentheses is Nothing until ReDim or assignment, so reading
    ''' its Length or looping over it before then throws NullReferenceException. A Visual Basic
    ''' bound is the last index, not the count: ReDim ConversionTables(3) makes four elements,
    ''' indexed 0 to 3.
    ''' </summary>
    Private ConversionTables() As conversion_table
    Private ScaleTables() As conversion_table
    Private UnitTables() As conversion_table
    Private AlignOffset As Integer
    Private AlignCount As Integer
    Private IsAlignPending As Boolean
    Private LinkCursor As System.Windows.Forms.Cursor
    Private IsLinkMode As Boolean
    Private IsTextMode As Boolean
    Private TextCaretPos As Integer
    Private TextSelectionStart As Integer
    Private TextSelectionLength As Integer
    Private TextLineCount As Integer
    Private TextTimestamp As Long
    Private FontSizeValue As Integer
    Private ObjectHandleSize As Integer
    Private GroupDepth As Integer
    Private MaxGroupDepth As Integer
    Private SelectionCount As Integer
    Private LayerCount As Integer
    Private ActiveLayer As Integer
    Private ConnectionCount As Integer
    Private ConnectionPointCount As Integer
    Private LabelCount As Integer
    Private FormatState As Integer
    Private LastCommandId As Integer
    ''' <summary>
    ''' A Date field starts at Date.MinValue. An interval measured from it before a real time is
    ''' stored spans thousands of years, so a check such as "more than N minutes since the last
    ''' save" is true on its first use.
    ''' </summary>
    Private LastAutoSaveTime As Date
    Private IsAutoSaveEnabled As Boolean
    Private CurrentShape As Module1.shape
    Private SnapLine As Vline
    Private BaseCursor As System.Windows.Forms.Cursor
    Private NextLinkId As Integer
    Private NextObjectId As Integer
    ''' <summary>
    ''' This is the same one-based Collection type as shape2_collection and is likewise Nothing
    ''' until assigned. Removing an item shifts every later item down one place. After Remove(2),
    ''' the former item 3 is at position 2, so a loop from 1 to Count that removes as it goes skips
    ''' the entry that follows each removal.
    ''' </summary>
    Private PendingCommands As Collection
    ''' <summary>
    ''' System.Windows.Forms.Menu is the abstract base of the older MainMenu, ContextMenu and
    ''' MenuItem classes. That family is separate from the ToolStripMenuItem objects the other menu
    ''' fields use, and the two kinds cannot be nested inside each other.
    ''' </summary>
    Private SystemMenuHolder As System.Windows.Forms.Menu
    ''' <summary>
    ''' The array and the two Integer counts below are declared independently, so an array's Length
    ''' says nothing about RecentFileCount. ReDim Preserve RecentFilePaths(n) keeps the existing
    ''' entries while changing the length, whereas a plain ReDim discards them.
    ''' </summary>
    Private RecentFilePaths() As String
    Private RecentFileCount As Integer
    Private MaxRecentFiles As Integer
    ''' <summary>
    ''' Nothing until a Stopwatch is created. Its Elapsed property gives a TimeSpan whose ticks are
    ''' 100 ns each, while ElapsedTicks is in units of Stopwatch.Frequency. The two differ on most
    ''' hardware, so mixing them scales timings wrongly.
    ''' </summary>
    Private PerfTimer As System.Diagnostics.Stopwatch
    Private IsBusy As Boolean
    Private IsDrawingPaused As Boolean
    ''' <summary>
    ''' Starts at 0.0. Multiplying coordinates by it collapses them to 0 until it is set. Dividing
    ''' by it gives Infinity or NaN; for example 10 / 0.0 is Infinity, and CInt of Infinity throws
    ''' OverflowException.
    ''' </summary>
    Private ZoomFactor As Double
    ''' <summary>
    ''' Graphics.RotateTransform takes degrees, while Math.Sin and Math.Cos take radians. An angle
    ''' used with both must be converted: 90 degrees is Math.PI / 2, about 1.5708 radians.
    ''' </summary>
    Private RotationAngle As Double
    ''' <summary>
    ''' Point is a structure that starts at (0, 0). Assigning it to another variable copies it, so
    ''' changing the copy's X leaves this field unchanged.
    ''' </summary>
    Private LastMousePoint As System.Drawing.Point
    Private MinPageWidth As Integer
    Private MinPageHeight As Integer
    Private PageScrollPos As Integer
    Private PageTabCount As Integer
    Private ActivePageTab As Integer
    Private IsPageTabDragging As Boolean
    Private IsPageLocked2 As Boolean
    Private IsPrintPreview As Boolean
    ''' <summary>
    ''' SnapXPositions and SnapYPositions each have their own count, SnapXCount and
    ''' SnapYPositionCount. Those counts are plain Integers with no tie to the arrays, so an index
    ''' taken from a count must stay below the array's Length. Otherwise it throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private SnapXPositions() As Integer
    Private SnapYPositionCount As Integer
    Private SnapXCount As Integer
    Private SnapYPositions() As Integer
    Private HorizontalGuideCount As Integer
    Private VerticalGuideCount As Integer
    Private CurrentVisualLink As Module1.vlink
    Private IsLinkLocked As Boolean
    Private LinkWeight As Short
    Private LinkDashStyle As Integer
    Private PageStartIndex As Integer
    Private PageEndIndex As Integer
    Private TextStartOffset As Integer
    Private TextEndOffset As Integer
    Private TextPadding As Integer
    Private TextBorderWidth As Integer
    ''' <summary>
    ''' Because this is a field rather than a property, DragOrigin.X = 5 changes the stored point
    ''' directly. The same statement applied to a property that returns a Point would change only a
    ''' temporary copy.
    ''' </summary>
    Private DragOrigin As System.Drawing.Point
    ''' <summary>
    ''' Two-dimensional arrays start as Nothing. ReDim Preserve can change only the last dimension.
    ''' Going from (10, 5) to (10, 20) keeps the data, but changing the first bound with Preserve
    ''' fails at run time. ReDim GridCells(2, 3) makes a 3 by 4 array because each bound is a last
    ''' index.
    ''' </summary>
    Private GridCells(,) As Integer
    Private ObjectBounds(,) As Integer
    Private LinkBounds(,) As Integer
    Private TabPositions() As Integer
    Private TabWidths() As Integer
    Private ObjectZOrder() As Integer
    Private IsSnapEnabled As Boolean
    ''' <summary>
    ''' Starts as IntPtr.Zero. IsWindow returns False for IntPtr.Zero, so testing this field with
    ''' IsWindow before a handle is stored reports that there is no window.
    ''' </summary>
    Private WindowHandle As IntPtr
    ''' <summary>
    ''' Dividing a length in device units by a dots-per-inch value gives inches. At 96 DPI, 192
    ''' pixels is 2 inches, and 2 inches at 600 DPI is 1200 printer dots. Screen and printer values
    ''' therefore need converting through inches, not copying one to the other.
    ''' </summary>
    Private ScreenDpi As Integer
    Private PrinterDpi As Integer
    Private ScreenWidth As Integer
    Private ScreenHeight As Integer
    ''' <summary>
    ''' Single carries about seven significant digits. CInt rounds halves to the nearest even
    ''' number, so CInt(2.5F) is 2 and CInt(3.5F) is 4, while Fix truncates toward zero. The choice
    ''' between them shifts computed pixel positions by one.
    ''' </summary>
    Private ScrollFactor As Single
    Private PanFactor As Single
    Private FrameCount As Integer
    Private FrameIndex As Integer
    Private FrameDelay As Integer
    Private ZoomInCursor As System.Windows.Forms.Cursor
    Private ZoomOutCursor As System.Windows.Forms.Cursor
    Private MoveCursor As System.Windows.Forms.Cursor
    Private ActiveFontName As String
    ''' <summary>
    ''' ReDim on an array of TabControl fills every element with Nothing. Each slot needs its own
    ''' New TabControl before a member is used, or the access throws NullReferenceException.
    ''' </summary>
    Private PageTabControls() As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Unlike MainVScrollbar, this field is Public and not WithEvents. A Handles clause cannot name
    ''' it, so its Scroll or ValueChanged events reach a method only through AddHandler.
    ''' </summary>
    Public MainHScrollbar As System.Windows.Forms.HScrollBar
    Private LeftTabPointer As TabPointer
    Private RightTabPointer As TabPointer
    Private ActiveTabPage As System.Windows.Forms.TabPage
    Private IsTabScrolling As Boolean
    Private CurrentPageStructure As Module1.page_structure
    Private TabZoom As Single
    Private TabScrollOffset As Integer
    Private PageNames() As String
    Private PageTitle As String
    Private PageNumberValue As Integer
    Private IsPageNumbered As Boolean
    Private PageRowCount As Integer
    Private IsPageSetupAccepted As Boolean
    ''' <summary>
    ''' Decimal keeps base-10 values exact, so 0.5D * 2.54D gives exactly 1.27, whereas Single or
    ''' Double can round. The margins in System.Drawing.Printing are whole hundredths of an inch, so
    ''' 0.5 inch is 50 there.
    ''' </summary>
    Private MarginInches As Decimal
    Private MarginCentimetres As Decimal
    Private DrawScale As Single
    Private DrawOffset As Single
    Private IsMouseCaptured As Boolean
    Private SelectionHandleSize As Integer
    Private IsSelectionVisible As Boolean
    Private SelectionCounter As Integer
    Private IsGridVisible As Boolean
    Private ToolbarRowCount As Integer
    Private ToolbarWidth As Integer
    Private IsToolbarLocked As Boolean
    ''' <summary>
    ''' These two TrackBar fields are not WithEvents, so their events need AddHandler. Setting Value
    ''' outside Minimum to Maximum throws ArgumentOutOfRangeException rather than clamping.
    ''' </summary>
    Private ZoomTrackBar As System.Windows.Forms.TrackBar
    Private ScaleTrackBar As System.Windows.Forms.TrackBar
    Private IsTrackBarSyncing As Boolean
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, and setting it outside Minimum to Maximum throws
    ''' ArgumentOutOfRangeException. Converting it with CInt rounds halves to even, so 2.5 becomes
    ''' 2.
    ''' </summary>
    Private LineWidthUpDown As System.Windows.Forms.NumericUpDown
    Private FontSizeUpDown As System.Windows.Forms.NumericUpDown
    Private IsSpinnerActive As Boolean
    Private SpinnerValue As Integer
    Private SpinnerMin As Integer
    Private SpinnerMax As Integer
    Private SpinnerStep As Integer
    Private SpinnerTicks As Long
    Private IsFlashing As Boolean
    Private IsAlertShown As Boolean
    Private IsUpdateAvailable As Boolean
    Private IsUpdateChecking As Boolean
    ''' <summary>
    ''' Nothing until a List is created. A List accepts duplicates, Contains scans every element,
    ''' and Remove deletes only the first matching value. An index added twice therefore still
    ''' appears once after a single Remove.
    ''' </summary>
    Private SelectedIndices As List(Of Integer)

    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiagramPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ForwardToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LibraryToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents FileLst As System.Windows.Forms.ListBox
    Friend WithEvents UnlinkToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DisplayAddressesToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents F1ToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents PasteToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TextToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents BringToFrontToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' SelectedIndex is -1 while nothing is selected. Setting SelectedIndex from code raises
    ''' SelectedIndexChanged just as a user choice does, so filling or resetting the combo
    ''' programmatically runs its handlers too.
    ''' </summary>
    Friend WithEvents LinkStyleCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents AlignToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SendToBackToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConnectionPointsToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents LinkToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents F2ToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents F3ToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents F4ToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents F5ToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents F6ToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExitToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindNextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BookmarkDiagramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BookmarkObjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatTextStylesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatLinkStylesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectionPointsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so Ticks never
    ''' overlap and a slow handler delays the next one. Interval defaults to 100 ms, and nothing
    ''' fires until Enabled is True or Start is called.
    ''' </summary>
    Friend WithEvents ShiftCtrlTimer As System.Windows.Forms.Timer
    Friend WithEvents ConnectionPoints1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectionPointsUnlimitedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' When this menu is showing, SourceControl names the control that opened it. Setting e.Cancel
    ''' to True in its Opening event stops it from appearing.
    ''' </summary>
    Friend WithEvents ObjectContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ObjPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjGotoNextDiagramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjCutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjCutAndPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjCopyAndPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjDeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjLinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjF1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjF2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjF3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjF4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjF5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjF6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjF7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjF8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F9ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F10ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjBookmarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjEditToolTipsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayAddressesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoAlignToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridLinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowLinkNodesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Setting Text from code raises TextChanged exactly as typing does, so a handler on that event
    ''' also runs while the box is being filled programmatically.
    ''' </summary>
    Friend WithEvents TextEntryTxt As System.Windows.Forms.TextBox
    Friend WithEvents LinkContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LinkDeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkSetStyleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A single dialog instance keeps FileName and InitialDirectory between ShowDialog calls, so a
    ''' later call opens where the last one finished. Only a DialogResult.OK return means the user
    ''' confirmed a file.
    ''' </summary>
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OnlineHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LabelLockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ColorDialog and ColorDialog1 are separate instances. Each keeps its own Color and
    ''' CustomColors, so a custom colour defined in one does not appear in the other.
    ''' </summary>
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents InsertTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Setting a Windows Forms Timer's Interval below 1 throws ArgumentOutOfRangeException. Any
    ''' code that computes an interval must keep the result at 1 or more.
    ''' </summary>
    Friend WithEvents ToolTipsTimer As System.Windows.Forms.Timer

    Friend WithEvents LinkFormatStyleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomInToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DrawScaleCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ZoomOutToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SeekTimer As System.Windows.Forms.Timer
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Print calls BeginPrint, then PrintPage repeatedly, then EndPrint. Another PrintPage follows
    ''' only while the handler sets e.HasMorePages to True, so a page counter has to be reset in
    ''' BeginPrint for a second print run to start at the first page.
    ''' </summary>
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ShowDialog throws ArgumentException unless Document, PageSettings or PrinterSettings has
    ''' been assigned first. The margins it returns are in hundredths of an inch.
    ''' </summary>
    Friend WithEvents PageSetupDialog As System.Windows.Forms.PageSetupDialog
    Friend WithEvents LinkSnapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UngroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTipsPanel As System.Windows.Forms.Panel
    Friend WithEvents ToolTipsLbl As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite its name, stopwatch1 is a Label, like Stopwatch2Lbl to Stopwatch5Lbl, so it shows
    ''' text and measures nothing itself.
    ''' </summary>
    Friend WithEvents stopwatch1 As System.Windows.Forms.Label
    Friend WithEvents Stopwatch2Lbl As System.Windows.Forms.Label
    Friend WithEvents Stopwatch3Lbl As System.Windows.Forms.Label
    Friend WithEvents Stopwatch4Lbl As System.Windows.Forms.Label
    Friend WithEvents Stopwatch5Lbl As System.Windows.Forms.Label
    Friend WithEvents FileProgressPanel As System.Windows.Forms.Panel
    Friend WithEvents FileProgressGrpbox As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Setting Value outside Minimum to Maximum throws ArgumentOutOfRangeException. A percentage
    ''' computed from a count must be clamped to that range before it is assigned.
    ''' </summary>
    Friend WithEvents FileProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents LEDTimer As System.Windows.Forms.Timer
    Friend WithEvents FormatShapeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjFormatShapeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelFormatTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NewPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RenameDiagramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteDiagramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDlg As System.Windows.Forms.PrintDialog
    Friend WithEvents InsertNewPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A user dragging a scroll bar can reach at most Maximum minus LargeChange plus one. With
    ''' Maximum 100 and LargeChange 10, the highest Value reached by scrolling is 91, although code
    ''' may set it as high as 100.
    ''' </summary>
    Friend WithEvents MainVScrollbar As System.Windows.Forms.VScrollBar
    Friend WithEvents LinkCopyLinkStyleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjLinksTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents SaveToTemplatesFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Assigning a new Image to a PictureBox does not dispose the previous one. An image replaced
    ''' repeatedly keeps its GDI+ resources until it is disposed or collected.
    ''' </summary>
    Friend WithEvents Frame1Pic As System.Windows.Forms.PictureBox
    Friend WithEvents LinkAlignOnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResolutionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DraftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuperFineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenseManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelCutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelCutAndPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelCopyAndPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelDeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignHorizontalToolStripBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AlignVerticalToolStripBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AlignVerticalCentreToolStripBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignLeftToolStripBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignRightToolStripBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignHorizCentreToolStripBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignTopToolStripBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignBottomToolStripBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignHorizCentreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignTopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignBottomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignVertCentreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlignRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMultipleToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents LinkSetLayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelSetLayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjSetLayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelSetTextPosnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelNorthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelSouthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelEastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelWestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelCentredToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkCentreConnectionPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowPageNumbersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenTemplatesFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MakeSameSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HomeToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents AnchorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnchorNoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnchorTopLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnchorTopRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnchorBottomLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnchorBottomRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatLockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnlockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LedTimer1 As System.Windows.Forms.Timer
    Friend WithEvents TextToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents TextStyleCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FontCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RegularBoldItalicCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FontSizeCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents UnderlineBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents StrikethruBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ForeColorBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents BackColorBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents CloseToolbarBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents LabelSetTextStyleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PastePageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjectToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ObjectToolStripNameLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ObjectToolStripCaptionTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ObjectToolStripCaptionLblPosCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ObjectToolStripAddressLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ObjectToolStripAddressTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ObjectToolStripAddressLblPosCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ObjectToolStripLockBtn1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ObjectToolStripLockBtn2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShowObjectPropertiesToolbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjectToolStripXScaleLbl As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' CDbl on text follows the current culture. CDbl("1,5") gives 15 where the comma groups
    ''' thousands and 1.5 where it marks decimals, so scale values typed here depend on the
    ''' machine's regional settings.
    ''' </summary>
    Friend WithEvents ObjectToolStripXScaleTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ObjectToolStripYScaleLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ObjectToolStripYScaleTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ObjectToolStripLayerLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ObjectToolStripLayerCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ObjectToolStripBackgroundBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ObjectToolStripHideBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ObjectToolStripRotateLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ObjLockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjGroupLockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjGroupUnlockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjLockLockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjUnlockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineLibraryToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReloadToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HierarchicalLinkReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjFormatScriptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FormatScriptObjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MergeScriptsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjectContextMenuGroupingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjectContextMenuGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjectContextMenuUngroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelContextMenuGroupingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelContextMenuGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelContextMenuUngroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjectToolStripXLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ObjectToolStripXTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ObjectToolStripYLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ObjectToolStripYTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ObjectToolStripRelativeIndicator As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ShowTextPropertiesToolbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextPropsToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents TextToolStripXLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextToolStripXTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TextToolStripYLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextToolStripYTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TextToolStripRelativeIndicatorLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextToolStripStyleLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextToolStripStyleCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TextToolStripFontLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextToolStripFontCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TextToolStripSizeCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TextToolStripExitBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextToolStripBackColorBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextToolStripForeColorBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextToolStripRotateLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextToolStripBoldBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextToolStripItalicBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents TextToolStripUnderlineBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextToolStripStrikethruBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextToolStripBackTspcyTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TextToolStripForeTspcyTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripKludgeFocusLabel As System.Windows.Forms.Label
    Friend WithEvents TextDoubleClickDelayTimer As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TextToolStripLayerLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextToolStripLayerCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents LabelSetTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelContextMenuCaptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelContextMenuAddressToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelContextMenuFlowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelContextMenuDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtsTimer As System.Windows.Forms.Timer
    Friend WithEvents UndoToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents RedoToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A ToolTip component shows text only for controls registered with SetToolTip. ToolStrip items
    ''' display their own ToolTipText through their strip instead.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SnapToGridBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SnapToGridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Curve21ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExtraMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtraMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtraMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtraMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtraMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtraMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLockAndEditBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1Separator As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' LockRefreshTimer, LockFlasher and OverlayFlashTimer are separate Timer instances, each with
    ''' its own Interval and Enabled state. Stopping one leaves the others running.
    ''' </summary>
    Friend WithEvents LockRefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LockFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SelLinkTermLbl As System.Windows.Forms.Label
    Friend WithEvents SelLinkTermPic As System.Windows.Forms.PictureBox
    Friend WithEvents SelLblLbl As System.Windows.Forms.Label
    Friend WithEvents SelLblPic As System.Windows.Forms.PictureBox
    Friend WithEvents SelObjLbl As System.Windows.Forms.Label
    Friend WithEvents SelObjPic As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Declared WithEvents like the controls above, so a Handles clause naming AutomaticUpdater
    ''' receives its events.
    ''' </summary>
    Friend WithEvents AutomaticUpdater As wyDay.Controls.AutomaticUpdater
    Friend WithEvents ObjectToolStripNumLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextToolStripNumLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LabelFollowSlopeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HostsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportPDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportPagePDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportDocumentPDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FitVisibleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FitWidthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertLinkToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LockFlasher As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NodeStatusToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OverlayFlashTimer As System.Windows.Forms.Timer
    Friend WithEvents FitHeightToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NodeToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonitorToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AudibleAlertToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowOverlaysToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjNodeToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjMonitorToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjAudibleAlertToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjLogToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjEmailToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem

#End Region

    ''' <summary>
    ''' WithEvents is allowed only on a class or interface type, so message_build is one of those.
    ''' Its handlers run on whatever thread raises the event; a handler reached from a background
    ''' thread must use Invoke before touching any control on this form.
    ''' </summary>
    Friend WithEvents BuildMessages As message_build

    ''' <summary>
    ''' MessageBeep queues the sound and returns at once, without waiting for it to finish. Declared
    ''' as a Sub, its Boolean result is not returned to the caller, and the enum argument is passed
    ''' as its underlying integer value.
    ''' </summary>
    Public Declare Sub MessageBeep Lib "user32.dll" (ByVal uType As EnumSounds)
    ''' <summary>
    ''' Returns the active window attached to the calling thread's message queue. From a thread that
    ''' owns no window it returns IntPtr.Zero.
    ''' </summary>
    Private Declare Function GetActiveWindow Lib "user32" () As IntPtr
    ''' <summary>
    ''' Returns the system-wide foreground window, which may belong to another process. It can be
    ''' IntPtr.Zero while activation is changing, so comparing it with Me.Handle tells only whether
    ''' this form is in front at that moment.
    ''' </summary>
    Private Declare Function GetForegroundWindow Lib "user32" () As IntPtr
    ''' <summary>
    ''' Needs a device context handle, such as one from Graphics.GetHdc. ReleaseHdc must be called
    ''' on the same Graphics before that Graphics is drawn with again.
    ''' </summary>
    Private Declare Function GetDeviceCaps Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' With Auto, the Unicode entry point is chosen on Windows NT-family systems. Passing Nothing
    ''' for either string sends a null pointer, which matches any class or title. The result is
    ''' IntPtr.Zero when no window matches.
    ''' </summary>
    Private Declare Auto Function FindWindow Lib "user32.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    ''' <summary>
    ''' A True result only means the handle names some window right now. Window handles are
    ''' reused after a window is destroyed, so a handle kept in a field can pass this test while
    ''' pointing at a different window.
    ''' </summary>
    Public Declare Function IsWindow Lib "user32" (ByVal hwnd As IntPtr) As Boolean

End Class
End Namespace
