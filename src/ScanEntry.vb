''' <summary>
''' Contains information about the folders the program will dig through looking 
''' for files to compare
''' </summary>
Public NotInheritable Class ScanEntry

    ' Fields
    Private _path As String
    ''' <summary>
    ''' Whether the entry takes part in the scan. status_col reads this flag alone. The seed,
    ''' scan_subs, scan_self and scan_uniques columns also require the entry not to be ignored.
    ''' </summary>
    Private _included As Boolean
    Private _isZip As Boolean
    Private _scanSelf As Boolean
    Private _protect As Boolean
    Private _seed As Boolean
    Private _scanSubs As Boolean
    Private _findUniques As Boolean
    ''' <summary>
    ''' The constructor has no parameter for this flag, so every new entry starts as not ignored
    ''' until the ignore property sets it.
    ''' </summary>
    Private _ignore As Boolean
    ''' <summary>
    ''' Stored exactly as given and exposed only through the read-only testpath property. Nothing in
    ''' this class interprets its value.
    ''' </summary>
    Private _testPath As Integer

    ' Methods
    Public Sub New(ByVal pathname As String, ByVal my_included As Boolean, ByVal my_is_zip As Boolean, ByVal my_scan As Boolean, ByVal my_protect As Boolean, ByVal my_seed As Boolean, ByVal scan_subs As Boolean, ByVal find_uniques As Boolean, ByVal testpath As Integer)
        ' Every field except _ignore comes from the arguments. Later, the setters can change
        ' included, scan_self, protect, seed, scan_subs, find_uniques and ignore. The path, zip
        ' flag and testpath stay fixed once the entry is constructed.
        Me._path = pathname
        Me._included = my_included
        Me._scanSelf = my_scan
        Me._isZip = my_is_zip
        Me._seed = my_seed
        Me._protect = my_protect
        Me._scanSubs = scan_subs
        Me._findUniques = find_uniques
        Me._testPath = testpath
    End Sub

#Region "Properties"

    ' Properties
    Public ReadOnly Property pathname() As String
        Get
            Return Me._path
        End Get
    End Property

    ''' <summary>
    ''' Picks the key in priority order, checking the ignore flag first. For an ignored entry only
    ''' protect matters, and zip and included are not consulted. For an entry that is not ignored,
    ''' zip wins over everything, then included with or without protect, then the not-included key.
    ''' Example: not ignored, not zipped, included and protected yields the protected-included key.
    ''' </summary>
    Public ReadOnly Property GetImageKey() As String
        Get
            If Not Me._ignore Then
                If Me._isZip Then
                    Return StringDecoder.Decode(-151148870)
                End If
                If Me._included Then
                    If Me._protect Then
                        Return StringDecoder.Decode(-151137543)
                    End If
                    Return StringDecoder.Decode(-151149045)
                End If
                Return StringDecoder.Decode(-151137762)
            End If
            If Me._protect Then
                Return StringDecoder.Decode(-151138027)
            End If
            Return StringDecoder.Decode(-151137753)
        End Get
    End Property

    ''' <summary>
    ''' Changing this flips status_col between its two texts. It also blanks or restores all five
    ''' flag columns, because each of them checks included.
    ''' </summary>
    Public Property included() As Boolean
        Get
            Return Me._included
        End Get
        Set(ByVal value As Boolean)
            Me._included = value
        End Set
    End Property

    Public ReadOnly Property IsZipped() As Boolean
        Get
            Return Me._isZip
        End Get
    End Property

    Public Property IsSeed() As Boolean
        Get
            Return Me._seed
        End Get
        Set(ByVal value As Boolean)
            Me._seed = value
        End Set
    End Property

    Public Property protect() As Boolean
        Get
            Return Me._protect
        End Get
        Set(ByVal value As Boolean)
            Me._protect = value
        End Set
    End Property

    Public Property scan_self() As Boolean
        Get
            Return Me._scanSelf
        End Get
        Set(ByVal value As Boolean)
            Me._scanSelf = value
        End Set
    End Property


    Public Property scan_subs() As Boolean
        Get
            Return Me._scanSubs
        End Get
        Set(ByVal value As Boolean)
            Me._scanSubs = value
        End Set
    End Property

    Public Property find_uniques() As Boolean
        Get
            Return Me._findUniques
        End Get
        Set(ByVal value As Boolean)
            Me._findUniques = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this blanks seed_col, scan_subs_col, scan_self_col and scan_uniques_col, and moves
    ''' GetImageKey to its ignored branch. It leaves status_col and protected_col as they were.
    ''' </summary>
    Public Property ignore() As Boolean
        Get
            Return Me._ignore
        End Get
        Set(ByVal value As Boolean)
            Me._ignore = value
        End Set
    End Property

    Public ReadOnly Property testpath() As Integer
        Get
            Return Me._testPath
        End Get
    End Property

#End Region

#Region "ListView display columns"

    ''' <summary>
    ''' Returns the same value as pathname, so the path can be read alongside the other column
    ''' properties.
    ''' </summary>
    Public ReadOnly Property path_col() As String
        Get
            Return Me._path
        End Get
    End Property

    ''' <summary>
    ''' Depends only on included, not on ignore, so an ignored entry still shows text 279 when
    ''' included and 280 otherwise.
    ''' </summary>
    Public ReadOnly Property status_col() As String
        Get
            If Me._included Then
                Return AppSettings.Translate(279, String.Empty, String.Empty)
            End If
            Return AppSettings.Translate(280, String.Empty, String.Empty)
        End Get
    End Property


    ''' <summary>
    ''' Shows text 301 when the seed flag is set and 302 when it is clear, but only for an entry
    ''' that is included and not ignored; otherwise the result is empty. scan_subs_col and
    ''' scan_self_col follow this same pattern with their own flags.
    ''' </summary>
    Public ReadOnly Property seed_col() As String
        Get
            If Me._included And Not Me._ignore Then
                If Not Me._seed Then
                    Return AppSettings.Translate(302, String.Empty, String.Empty)
                End If
                Return AppSettings.Translate(301, String.Empty, String.Empty)
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property scan_subs_col() As String
        Get
            If Me._included And Not Me._ignore Then
                If Not Me._scanSubs Then
                    Return AppSettings.Translate(302, String.Empty, String.Empty)
                End If
                Return AppSettings.Translate(301, String.Empty, String.Empty)
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Example: an included, not ignored, non-seed entry gives an empty string while HasSeedPaths
    ''' is true, even if find_uniques is set. With HasSeedPaths false, the same entry shows 301 or
    ''' 302 according to find_uniques.
    ''' </summary>
    Public ReadOnly Property scan_uniques_col() As String
        Get
            ' Not binds tighter than And, which binds tighter than Or, so this blanks the column
            ' when excluded, when ignored, or when HasSeedPaths is set and the entry is not a seed.
            ' And and Or do not short-circuit, so the AppContext lookup runs on every read, even
            ' for excluded entries.
            If Me._included And Not (Me._ignore Or AppContext.dzt().dzx().HasSeedPaths And Not Me._seed) Then
                If Not Me._findUniques Then
                    Return AppSettings.Translate(302, String.Empty, String.Empty)
                End If
                Return AppSettings.Translate(301, String.Empty, String.Empty)
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other flag columns, this one checks only included. An entry that is ignored but
    ''' included still shows its protect state here.
    ''' </summary>
    Public ReadOnly Property protected_col() As String
        Get
            If Me._included Then
                If Not Me._protect Then
                    Return AppSettings.Translate(302, String.Empty, String.Empty)
                End If
                Return AppSettings.Translate(301, String.Empty, String.Empty)
            End If
            Return String.Empty
        End Get
    End Property


    Public ReadOnly Property scan_self_col() As String
        Get
            If Me._included And Not Me._ignore Then
                If Not Me._scanSelf Then
                    Return AppSettings.Translate(302, String.Empty, String.Empty)
                End If
                Return AppSettings.Translate(301, String.Empty, String.Empty)
            End If
            Return String.Empty
        End Get
    End Property

#End Region

End Class
