''' <summary>
''' Holds a user's choices for filtering a list of tracking locations, together with the bounds of
''' the loaded data; it does no filtering itself. The record-number and temperature criteria each
''' combine an "all" flag with two modes: a single comparison, made of operator text and one value,
''' and a range, made of operator text and a value for each end. The integer GreaterThan/LessThan
''' criterion has the same two modes but no "all" flag, and the date criterion has an "all" flag
''' plus a FromDate–ToDate range. Both constructors put every group back at its defaults and clear
''' Dirty. SetMinMax copies the data bounds from a TrackstickLocations set, and RowFilter, Sort and
''' Text are stored exactly as callers assign them.
''' </summary>
Public Class TrackstickLocationsFilter
    ''' <summary>
    ''' Change-tracking flag. Both constructors finish by clearing it, and no other setter in this
    ''' class raises it, so it becomes True only when a caller assigns Dirty.
    ''' </summary>
    Dim bDirty As Boolean
    ''' <summary>
    ''' Date criterion mode flags. The constructors start with "all dates" on and the range off.
    ''' Nothing here keeps the two flags mutually exclusive, so a caller that sets one must clear
    ''' the other itself.
    ''' </summary>
    Dim bDateRangeAllChecked As Boolean
    Dim bDateRangeChecked As Boolean
    Dim dtFromDate As Date
    Dim dtToDate As Date
    Dim sMotion As String
    ''' <summary>
    ''' Integer criterion with two modes: one operator text plus one value, or a range with its own
    ''' operator text and value for each end. Both modes start unchecked with every value at 0.
    ''' </summary>
    Dim bGreaterThanOrLessThanChecked As Boolean
    Dim sGreaterThanOrLessThan As String
    Dim iGreaterThanOrLessThan As Integer
    Dim bGreaterThanAndLessThanChecked As Boolean
    Dim sGreaterThan As String
    Dim iGreaterThan As Integer
    Dim sLessThan As String
    Dim iLessThan As Integer
    Dim bWithPhotosOnly As Boolean
    Dim sGPSFix As String
    ''' <summary>
    ''' Record-number criterion, built like the temperature group below: an "all" flag, a single
    ''' comparison and a range.
    ''' </summary>
    Dim bRecordNumAllChecked As Boolean
    Dim bRecordNumGTorLTChecked As Boolean
    Dim sRecordNumGTorLT As String
    Dim dRecordNumGTorLT As Double
    Dim bRecordNumGTAndLTChecked As Boolean
    Dim sRecordNumGT As String
    Dim dRecordNumGT As Double
    Dim sRecordNumLT As String
    Dim dRecordNumLT As Double
    Dim bTempAllChecked As Boolean
    Dim bTempGTorLTChecked As Boolean
    Dim sTempGTorLT As String
    Dim dTempGTorLT As Double
    Dim bTempGTAndLTChecked As Boolean
    Dim sTempGT As String
    Dim dTempGT As Double
    Dim sTempLT As String
    Dim dTempLT As Double

    ''' <summary>
    ''' Bounds of the loaded data, filled only by SetMinMax. The constructors never set them, so
    ''' until it runs the numbers read 0 and the dates read Date.MinValue.
    ''' </summary>
    Dim iMaxSpeed As Integer
    Dim iMaxDuration As Integer
    Dim dtMinDate As Date
    Dim dtMaxDate As Date
    Dim dMinTemp As Double
    Dim dMaxTemp As Double
    Dim iMaxRecordNum As Integer
    Dim iMinRecordNum As Integer
    ''' <summary>
    ''' These start as empty strings rather than Nothing, so string operations on them before any
    ''' assignment don't throw a null reference. Nothing in this class builds them from the criteria
    ''' fields.
    ''' </summary>
    Dim sRowFilter As String = ""
    Dim sSort As String = ""

    Dim sText As String = ""


    Public Sub New()
        DateRangeAllChecked = True
        DateRangeChecked = False
        ' FromDate and ToDate get the same instant, read once from Now, so the initial range has
        ' zero width. The defaults select all dates instead of this range.
        FromDate = Now
        ToDate = FromDate
        ' Motion and GPSFix, like the operator texts, are plain choice strings that default to
        ' "All". Any comparison against them depends on exact spelling.
        Motion = "All"
        PhotosOnly = False
        GreaterThanOrLessThanChecked = False
        ' Comparison modes are kept as the display text of the filter combo boxes, so any code
        ' that tests these values has to match those exact strings.
        GreaterThanOrLessThan = "Greater than"
        GreaterThanOrLessThanVal = 0
        GreaterThanAndLessThanChecked = False
        GreaterThan = "Greater than or equal to"
        GreaterThanVal = 0
        LessThan = "Less than or equal to"
        LessThanVal = 0
        GPSFix = "All"
        RecordNumAllChecked = True
        RecordNumGTorLTChecked = False
        RecordNumGTorLT = "Greater than"
        ' Record-number values default to 1, while every other numeric criterion defaults to 0.
        RecordNumGTorLTVal = 1
        RecordNumGTAndLTChecked = False
        RecordNumGT = "Greater than or equal to"
        RecordNumGTVal = 1
        RecordNumLT = "Less than or equal to"
        RecordNumLTVal = 1
        TempAllChecked = True
        TempGTorLTChecked = False
        TempGTorLT = "Greater than"
        TempGTorLTVal = 0
        TempGTAndLTChecked = False
        TempGT = "Greater than or equal to"
        TempGTVal = 0
        TempLT = "Less than or equal to"
        TempLTVal = 0
        ' All the defaults above go through property setters. Clearing the backing field last
        ' leaves a new filter reporting no pending changes.
        bDirty = False
    End Sub

    ''' <summary>
    ''' Same defaults as the parameterless constructor, except that the date range comes from the
    ''' caller. No check is made that FromDate is not later than ToDate.
    ''' </summary>
    Public Sub New(ByVal FromDate As Date, ByVal ToDate As Date)
        DateRangeAllChecked = True
        DateRangeChecked = False
        ' Me. is needed because the parameters share the property names. Without it, each
        ' parameter would simply be assigned to itself.
        Me.FromDate = FromDate
        Me.ToDate = ToDate
        Motion = "All"
        PhotosOnly = False


        GreaterThanOrLessThanChecked = False
        GreaterThanOrLessThan = "Greater than"
        GreaterThanOrLessThanVal = 0
        GreaterThanAndLessThanChecked = False
        GreaterThan = "Greater than or equal to"
        GreaterThanVal = 0
        LessThan = "Less than or equal to"
        LessThanVal = 0
        GPSFix = "All"
        RecordNumAllChecked = True
        RecordNumGTorLTChecked = False
        RecordNumGTorLT = "Greater than"
        RecordNumGTorLTVal = 1
        RecordNumGTAndLTChecked = False
        RecordNumGT = "Greater than or equal to"
        RecordNumGTVal = 1
        RecordNumLT = "Less than or equal to"
        RecordNumLTVal = 1
        TempAllChecked = True
        TempGTorLTChecked = False
        TempGTorLT = "Greater than"
        TempGTorLTVal = 0
        TempGTAndLTChecked = False
        TempGT = "Greater than or equal to"
        TempGTVal = 0
        TempLT = "Less than or equal to"
        TempLTVal = 0
        bDirty = False
    End Sub

    Public Property DateRangeAllChecked() As Boolean
        Get
            Return bDateRangeAllChecked
        End Get
        Set(ByVal value As Boolean)
            bDateRangeAllChecked = value
        End Set
    End Property

    Public Property DateRangeChecked() As Boolean
        Get
            Return bDateRangeChecked
        End Get
        Set(ByVal value As Boolean)
            bDateRangeChecked = value
        End Set
    End Property

    Public Property FromDate() As Date
        Get
            Return dtFromDate
        End Get
        Set(ByVal value As Date)
            dtFromDate = value
        End Set
    End Property

    Public Property ToDate() As Date
        Get
            Return dtToDate
        End Get
        Set(ByVal value As Date)
            dtToDate = value
        End Set
    End Property

    Public Property Motion() As String
        Get
            Return sMotion
        End Get
        Set(ByVal value As String)
            sMotion = value
        End Set
    End Property

    Public Property GreaterThanOrLessThanChecked() As Boolean
        Get
            Return bGreaterThanOrLessThanChecked
        End Get
        Set(ByVal value As Boolean)
            bGreaterThanOrLessThanChecked = value
        End Set
    End Property

    Public Property GreaterThanOrLessThan() As String
        Get
            Return sGreaterThanOrLessThan
        End Get
        Set(ByVal value As String)
            sGreaterThanOrLessThan = value
        End Set
    End Property

    Public Property GreaterThanOrLessThanVal() As Integer
        Get
            Return iGreaterThanOrLessThan
        End Get
        Set(ByVal value As Integer)
            iGreaterThanOrLessThan = value

        End Set
    End Property

    Public Property GreaterThanAndLessThanChecked() As Boolean
        Get
            Return bGreaterThanAndLessThanChecked
        End Get
        Set(ByVal value As Boolean)
            bGreaterThanAndLessThanChecked = value
        End Set
    End Property

    Public Property GreaterThan() As String
        Get
            Return sGreaterThan
        End Get
        Set(ByVal value As String)
            sGreaterThan = value
        End Set
    End Property

    Public Property GreaterThanVal() As Integer
        Get
            Return iGreaterThan
        End Get
        Set(ByVal value As Integer)
            iGreaterThan = value
        End Set
    End Property

    Public Property LessThan() As String
        Get
            Return sLessThan
        End Get
        Set(ByVal value As String)
            sLessThan = value
        End Set
    End Property

    Public Property LessThanVal() As Integer
        Get
            Return iLessThan
        End Get
        Set(ByVal value As Integer)
            iLessThan = value
        End Set
    End Property

    Public Property GPSFix() As String
        Get
            Return sGPSFix
        End Get
        Set(ByVal value As String)
            sGPSFix = value
        End Set
    End Property

    Public Property RecordNumAllChecked() As Boolean
        Get
            Return bRecordNumAllChecked
        End Get
        Set(ByVal value As Boolean)
            bRecordNumAllChecked = value
        End Set
    End Property

    Public Property RecordNumGTorLTChecked() As Boolean
        Get
            Return bRecordNumGTorLTChecked
        End Get
        Set(ByVal value As Boolean)
            bRecordNumGTorLTChecked = value
        End Set
    End Property

    Public Property RecordNumGTorLT() As String
        Get
            Return sRecordNumGTorLT
        End Get
        Set(ByVal value As String)
            sRecordNumGTorLT = value
        End Set
    End Property

    Public Property RecordNumGTorLTVal() As Double
        Get
            Return dRecordNumGTorLT
        End Get
        Set(ByVal value As Double)
            dRecordNumGTorLT = value
        End Set
    End Property

    Public Property RecordNumGTAndLTChecked() As Boolean
        Get
            Return bRecordNumGTAndLTChecked
        End Get
        Set(ByVal value As Boolean)
            bRecordNumGTAndLTChecked = value
        End Set
    End Property

    Public Property RecordNumGT() As String
        Get
            Return sRecordNumGT
        End Get
        Set(ByVal value As String)
            sRecordNumGT = value
        End Set
    End Property

    ''' <summary>
    ''' The lower range bound is exposed as an Integer but stored in a Double. Its only assignment
    ''' comes from the Integer setter, so CInt returns the stored value unchanged, for example 5
    ''' stays 5. The upper bound, RecordNumLTVal, keeps a full Double, so a range of 3 to 20.5 can
    ''' be held but 2.5 to 20 cannot.
    ''' </summary>
    Public Property RecordNumGTVal() As Integer
        Get
            Return CInt(dRecordNumGT)
        End Get
        Set(ByVal value As Integer)
            dRecordNumGT = value
        End Set
    End Property

    Public Property RecordNumLT() As String
        Get
            Return sRecordNumLT
        End Get
        Set(ByVal value As String)
            sRecordNumLT = value
        End Set
    End Property

    Public Property RecordNumLTVal() As Double
        Get
            Return dRecordNumLT
        End Get
        Set(ByVal value As Double)
            dRecordNumLT = value

        End Set
    End Property

    Public Property TempAllChecked() As Boolean
        Get
            Return bTempAllChecked
        End Get
        Set(ByVal value As Boolean)
            bTempAllChecked = value
        End Set
    End Property

    Public Property TempGTorLTChecked() As Boolean
        Get
            Return bTempGTorLTChecked
        End Get
        Set(ByVal value As Boolean)
            bTempGTorLTChecked = value
        End Set
    End Property

    Public Property TempGTorLT() As String
        Get
            Return sTempGTorLT
        End Get
        Set(ByVal value As String)
            sTempGTorLT = value
        End Set
    End Property

    Public Property TempGTorLTVal() As Double
        Get
            Return dTempGTorLT
        End Get
        Set(ByVal value As Double)
            dTempGTorLT = value

        End Set
    End Property

    Public Property TempGTAndLTChecked() As Boolean
        Get
            Return bTempGTAndLTChecked
        End Get
        Set(ByVal value As Boolean)
            bTempGTAndLTChecked = value
        End Set
    End Property

    Public Property TempGT() As String
        Get
            Return sTempGT
        End Get
        Set(ByVal value As String)
            sTempGT = value
        End Set
    End Property

    ''' <summary>
    ''' Same Integer-over-Double pattern as RecordNumGTVal. The lower temperature bound can hold
    ''' whole numbers only, while TempGTorLTVal and TempLTVal accept fractional values.
    ''' </summary>
    Public Property TempGTVal() As Integer
        Get
            Return CInt(dTempGT)

        End Get
        Set(ByVal value As Integer)
            dTempGT = value
        End Set
    End Property

    Public Property TempLT() As String
        Get
            Return sTempLT
        End Get
        Set(ByVal value As String)
            sTempLT = value
        End Set
    End Property

    Public Property TempLTVal() As Double
        Get
            Return dTempLT
        End Get
        Set(ByVal value As Double)
            dTempLT = value
        End Set
    End Property

    Public Property MaxSpeed() As Integer
        Get
            Return iMaxSpeed
        End Get
        Set(ByVal value As Integer)
            iMaxSpeed = value
        End Set
    End Property

    Public Property MaxDuration() As Integer
        Get
            Return iMaxDuration
        End Get
        Set(ByVal value As Integer)
            iMaxDuration = value
        End Set
    End Property

    Public Property MinDate() As Date
        Get
            Return dtMinDate
        End Get
        Set(ByVal value As Date)
            dtMinDate = value
        End Set
    End Property

    Public Property MaxDate() As Date
        Get
            Return dtMaxDate
        End Get
        Set(ByVal value As Date)
            dtMaxDate = value
        End Set
    End Property

    Public Property MinTemp() As Double
        Get
            Return dMinTemp
        End Get
        Set(ByVal value As Double)
            dMinTemp = value
        End Set
    End Property

    Public Property MaxTemp() As Double
        Get
            Return dMaxTemp
        End Get
        Set(ByVal value As Double)
            dMaxTemp = value
        End Set
    End Property

    Public Property RowFilter() As String
        Get
            Return sRowFilter
        End Get
        Set(ByVal value As String)
            sRowFilter = value
        End Set
    End Property

    Public Property Sort() As String
        Get
            Return sSort
        End Get
        Set(ByVal value As String)
            sSort = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return sText
        End Get
        Set(ByVal value As String)
            sText = value
        End Set
    End Property

    Public Property MinRecordNum() As Integer
        Get
            Return iMinRecordNum
        End Get
        Set(ByVal value As Integer)
            iMinRecordNum = value
        End Set
    End Property

    Public Property MaxRecordNum() As Integer
        Get
            Return iMaxRecordNum
        End Get
        Set(ByVal value As Integer)
            iMaxRecordNum = value

        End Set
    End Property

    ''' <summary>
    ''' Copies the extremes of a location set into the bound properties and leaves every user
    ''' criterion and the Dirty flag untouched. Passing Nothing throws a NullReferenceException at
    ''' the first member access. The copied values are a snapshot, so call this again whenever the
    ''' location set changes.
    ''' </summary>
    Public Sub SetMinMax(ByVal locations As Trackstick_IO.TrackstickLocations)
        MinDate = locations.MinDate
        MaxDate = locations.MaxDate
        MaxSpeed = locations.MaxSpeed
        MaxDuration = locations.MaxDuration
        MinTemp = locations.MinTemp
        MaxTemp = locations.MaxTemp
        MinRecordNum = locations.MinRecordNumber
        MaxRecordNum = locations.MaxRecordNumber

    End Sub

    ''' <summary>
    ''' Callers mark and clear pending changes themselves; the criteria setters never touch this
    ''' flag.
    ''' </summary>
    Public Property Dirty() As Boolean
        Get
            Return bDirty
        End Get
        Set(ByVal value As Boolean)
            bDirty = value
        End Set
    End Property

    Public Property PhotosOnly() As Boolean
        Get
            Return bWithPhotosOnly
        End Get
        Set(ByVal value As Boolean)
            bWithPhotosOnly = value
        End Set
    End Property

End Class
