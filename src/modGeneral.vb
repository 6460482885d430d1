Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory
Imports System.Security.Principal

Module modGeneral
    ''' <summary>
    ''' Public module fields are shared by all code in the program for its whole run. A value set
    ''' for one report stays until something assigns it again.
    ''' </summary>
    Public strLastSelectedOU As String = ""
    Public myOUNode As DevExpress.XtraTreeList.Nodes.TreeListNode
    Public OSDictionary As New Dictionary(Of String, Integer)
    Public PwdExpirationDictionary As New Dictionary(Of String, DateTime)
    Public CreatedDictionary As New Dictionary(Of String, DateTime)
    Public strPwdExpirationUser As String = ""
    Public strPwdExpirationTime As DateTime
    Public strCustomFilter As String = ""
    Public strSelectedObj As String = ""
#Region " Public Structures "
    Public Structure myNodes
        Public ParentTreeNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        Public ParentNodePath As String
        Public ChildTreeNode As DevExpress.XtraTreeList.Nodes.TreeListNode
    End Structure

#End Region

#Region " Enums "
    ''' <summary>
    ''' These are bit flags of the userAccountControl attribute. One account value combines several
    ''' of them with Or, and each one is tested with And.
    ''' </summary>
    Public Enum ADAccountOptions
        UF_TEMP_DUPLICATE_ACCOUNT = &H100
        UF_NORMAL_ACCOUNT = &H200
        UF_INTERDOMAIN_TRUST_ACCOUNT = &H800
        UF_WORKSTATION_TRUST_ACCOUNT = &H1000
        UF_SERVER_TRUST_ACCOUNT = &H2000
        UF_DONT_EXPIRE_PASSWD = &H10000
        UF_SCRIPT = &H1
        UF_ACCOUNTDISABLE = &H2
        UF_HOMEDIR_REQUIRED = &H8
        UF_LOCKOUT = &H10
        UF_PASSWD_NOTREQD = &H20
        UF_PASSWD_CANT_CHANGE = &H40
        ''' <summary>
        ''' UF_LOCKOUT and UF_ACCOUNT_LOCKOUT share &amp;H10. ToString or a lookup by the value 16
        ''' may give either name, so compare numerically.
        ''' </summary>
        UF_ACCOUNT_LOCKOUT = &H10
        UF_ENCRYPTED_TEXT_PASSWORD_ALLOWED = &H80
    End Enum
#End Region

#Region " Bitlocker "
    ''' <summary>
    ''' A Structure is copied on assignment, so changing a field of a copy taken from a list or
    ''' array leaves the stored element unchanged.
    ''' </summary>
    Public Structure BitlockerInfo
        Public RecoveryPassword As String
        Public DistinguishedName As String
        Public WhenCreated As DateTime
        Public WhenChanged As DateTime
    End Structure
#End Region

#Region " User "

    ''' <summary>
    ''' Returns the unescaped name of the user's primary group. User must have primaryGroupID among
    ''' its loaded properties, and the root of SearcherObject must contain the group, since the
    ''' group is looked up by SID through that searcher. The searcher's Filter is replaced and is
    ''' still set to the SID filter when this returns. Every failure reaches the caller as an
    ''' ApplicationException.
    ''' </summary>
    Function GetPrimaryGroupName( _
      ByVal SearcherObject As DirectorySearcher, _
      ByVal User As SearchResult) As String

        Try
            ' The domain SID comes from the current domain of the running security context, not
            ' from the searcher's root. A process that is not in a domain fails here, and the
            ' Catch below reports it.
            Dim domain_entry As DirectoryEntry = _
              Domain.GetCurrentDomain.GetDirectoryEntry
            ' The group SID is the domain SID with primaryGroupID appended as the last
            ' sub-authority. Domain S-1-5-21-1-2-3 with primaryGroupID 513 gives
            ' S-1-5-21-1-2-3-513. Using disposes the domain entry on every path out, including the
            ' Return and the Throw inside.
            Using domain_entry
                ' Determine Primary Group Security ID
                Dim p_group_id As New SecurityIdentifier( _
                  New SecurityIdentifier(CType(domain_entry. _
                        Properties("objectSid").Value, Byte()), 0). _
                        ToString() & "-" & CStr(User. _
                        Properties("primaryGroupID")(0))
                ) ' see MS KB 321360

                ' Convert to binary string builder form
                Dim LDAP_string_builder As New System.Text.StringBuilder
                ' A binary SID is 8 bytes plus 4 per sub-authority. S-1-5-21-a-b-c-513 has five
                ' sub-authorities, so it takes 8 + 4 × 5 = 28 bytes, and the escaped filter value
                ' is 84 characters long.
                Dim binary_array(p_group_id.BinaryLength - 1) As Byte
                ' GetBinaryForm writes from offset 0, so the array has to be at least BinaryLength
                ' bytes long, as sized above.
                p_group_id.GetBinaryForm(binary_array, 0)
                For i As Integer = 0 To binary_array.Length - 1
                    ' Hex returns upper-case digits with no leading zero, so PadLeft makes every
                    ' byte exactly two digits. Byte 5 becomes \05 and byte 200 becomes \C8,
                    ' because a binary value in an LDAP filter has to be written as \XX for every
                    ' byte.
                    LDAP_string_builder.Append( _
                      "\" & Hex(binary_array(i)).PadLeft(2, "0"c) _
                      )
                Next i

                ' Lookup Primary Group
                SearcherObject.Filter = "(objectSid=" & _
                LDAP_string_builder.ToString & ")"
                ' Only the first match is used. The filter compares against the binary objectSid
                ' value.
                Dim result As SearchResult = SearcherObject.FindOne()
                If result IsNot Nothing Then
                    Return GetGroupNameFromPath(result.Path)
                Else ' not found? reason unknown
                    ' The Catch below catches this exception as well, so the caller sees this text
                    ' prefixed with "Error getting primary group: ".
                    Throw New ApplicationException("Failed to locate " & _
                      "primary group – no results returned for the " & _
                      "LDAP query " & SearcherObject.Filter)
                End If
            End Using
        Catch ex As Exception
            ' Only the trimmed message is carried over. The original exception is not attached as
            ' InnerException, so its type and stack trace never reach the caller.
            Throw New ApplicationException("Error getting primary " & _
              "group: " & ex.Message.Trim)
        End Try
    End Function

    Function GetGroupNameFromPath(ByVal Path As String) As String
        Dim strPath As String = Path.Replace("LDAP://", String.Empty) _
                                .Remove(0, 3)
        ' cut at start of DN, removes protocol and provider
        Dim idx As Integer = 0
        For I As Integer = 0 To strPath.Length - 1
            ' A comma preceded by a backslash is escaped and belongs to the name. Because of
            ' AndAlso, the previous character is read only after a comma has been found.
            If strPath.Chars(I) = ","c AndAlso strPath.Chars(I - 1) _
            <> "\"c Then
                idx = I : Exit For
            End If
        Next
        ' When there is no unescaped comma, idx stays 0 and Remove(0) returns an empty string.
        strPath = strPath.Remove(idx) ' cut
        ' remaining string is ESCAPED group name
        ' Return unescaped (no \ chars)
        ' Reference for escape characters: 
        '  http://msdn.microsoft.com/en-us/library/aa366101(VS.85).aspx
        Return strPath.Replace("\,", ",").Replace("\\", "\") _
          .Replace("\+", "+").Replace("\""", """") _
          .Replace("\<", "<").Replace("\>", ">").Replace("\;", ";")
    End Function

#End Region

    ''' <summary>
    ''' Reads the domain's maxPwdAge policy and returns it as a positive TimeSpan.
    ''' </summary>
    Public Function GetMaxPasswordAge() As TimeSpan

        Dim s As New DirectorySearcher
        ' An empty path binds to the root object of the caller's current domain, using the
        ' caller's credentials.
        s.SearchRoot = New DirectoryEntry("")
        s.PageSize = 1000
        s.Filter = "(&(objectclass=*))"
        s.SearchScope = SearchScope.Subtree

        ' Only the first entry returned is read, and maxPwdAge is taken from it.
        Dim oResults As SearchResult = s.FindOne
        s.SearchRoot.Dispose()
        s.Dispose()

        Dim maxAge As TimeSpan = TimeSpan.MinValue

        If oResults.Properties.Contains("maxPwdAge") Then
            ' maxPwdAge is stored as a negative count of 100-nanosecond ticks. For example,
            ' -36288000000000 ticks is -42 days.
            maxAge = TimeSpan.FromTicks(CLng(oResults.Properties("maxPwdAge").Item(0)))
        End If

        ' Duration drops the sign, so the example above is returned as +42 days. TimeSpan.MinValue,
        ' kept when the attribute is absent and also read for a domain whose passwords never
        ' expire, has no positive counterpart and is returned as TimeSpan.MaxValue: no maximum.
        If maxAge = TimeSpan.MinValue Then Return TimeSpan.MaxValue
        Return maxAge.Duration

    End Function

    ''' <summary>
    ''' True when the disable bit &amp;H2 is clear. 512 gives True, and 514 = 512 + 2 gives False.
    ''' </summary>
    Public Function IsAccountActive( _
    ByVal userAccountControl As Integer) As Boolean
        Dim userAccountControlFlags As Integer = _
            ADAccountOptions.UF_ACCOUNTDISABLE
        Dim result As Integer = userAccountControl And _
                                userAccountControlFlags
        ' Only one bit is masked, so result is either 0 or 2. No other bit in userAccountControl
        ' affects the answer.
        If (result > 0) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' True when the &amp;H20 bit is set. 544 = 512 + 32 gives True, and 512 gives False.
    ''' </summary>
    Public Function IsPasswordNotRequired( _
    ByVal userAccountControl As Integer) As Boolean
        Dim userAccountControlFlags As Integer = _
            ADAccountOptions.UF_PASSWD_NOTREQD
        Dim result As Integer = userAccountControl And _
                                userAccountControlFlags
        If (result > 0) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' True when the &amp;H10000 bit is set. 66048 = 65536 + 512 gives True, and 512 gives False.
    ''' </summary>
    Public Function IsNoPasswordExpiration( _
    ByVal userAccountControl As Integer) As Boolean
        Dim userAccountControlFlags As Integer = _
            ADAccountOptions.UF_DONT_EXPIRE_PASSWD
        Dim result As Integer = userAccountControl And _
                                userAccountControlFlags
        If (result > 0) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the OU nearest the domain root. CN=PC1,OU=Laptops,OU=Sales,DC=corp,DC=local gives
    ''' "Sales". An empty string, or a DN with no OU component, gives "".
    ''' </summary>
    Public Function GetRootOU(ByVal strDistinguishedName As String) As String
        Dim ous As String() = Nothing
        Dim i As Integer
        Dim strRootOU As String = ""

        If strDistinguishedName <> "" Then
            ous = strDistinguishedName.Split(","c)

            ' Walking backward from the last component finds the top-level OU first. Walking
            ' forward would return the innermost one.
            For i = ous.Length - 1 To 0 Step -1
                ' The match is case-insensitive and looks at the first two characters only.
                If LCase(Left$(ous(i), 2)) = LCase("OU") Then
                    ' Mid$ from position 4 skips the three characters "OU=".
                    strRootOU = Mid$(ous(i), 4) 'Root OU Found!
                    Exit For
                End If
            Next i
        End If

        Return strRootOU
    End Function

End Module

#Region " Reports "
''' <summary>
''' Types declared inside a Module are promoted to the enclosing namespace, so these classes are
''' used without the modReports prefix.
''' </summary>
Module modReports

    Public Class Report_Computers
        Private _name As String
        Private _description As String
        Private _rootOU As String
        Private _distinguishedname As String

        Public Sub New(ByVal name As String, ByVal description As String, ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _description = description
            _rootOU = rootOU
            _distinguishedname = distinguishedname
        End Sub

        Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Property RootOU() As String
            Get
                Return _rootOU
            End Get
            Set(ByVal value As String)
                _rootOU = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Record_Computers_Bitlocker
        Private _name As String
        Private _description As String
        Private _bitlockerrecoverykey As String
        Private _distinguishedname As String
        Private _whencreated As Date
        Private _whenchanged As Date

        ''' <summary>
        ''' whencreated and whenchanged arrive as text and are converted to Date here with the
        ''' current culture. Text that does not parse throws InvalidCastException from the
        ''' constructor.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal description As String, ByVal bitlockerrecoverykey As String, ByVal whencreated As String, ByVal whenchanged As String, ByVal distinguishedname As String)
            _name = name
            _description = description
            _bitlockerrecoverykey = bitlockerrecoverykey
            _whencreated = whencreated
            _whenchanged = whenchanged
            _distinguishedname = distinguishedname
        End Sub

        ''' <summary>
        ''' Name and BitlockerRecoveryKey have no setter, so they keep the values given at
        ''' construction.
        ''' </summary>
        ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        ReadOnly Property BitlockerRecoveryKey() As String
            Get
                Return _bitlockerrecoverykey
            End Get
        End Property

        Property WhenCreated() As Date
            Get
                Return _whencreated
            End Get
            Set(ByVal value As Date)
                _whencreated = value
            End Set
        End Property

        Property WhenChanged() As Date
            Get
                Return _whenchanged
            End Get
            Set(ByVal value As Date)
                _whenchanged = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Report_Computers_OS
        Private _name As String
        Private _description As String
        Private _operatingsystem As String
        Private _operatingsystemversion As String
        ''' <summary>
        ''' Both dates are held as text. The constructor formats each Date with the current
        ''' culture's general pattern, which drops fractions of a second, and the getters parse that
        ''' text back.
        ''' </summary>
        Private _whencreated As String
        Private _whenchanged As String
        Private _rootou As String
        Private _distinguishedname As String

        Public Sub New(ByVal name As String, ByVal description As String, _
                       ByVal operatingsystem As String, ByVal operatingsystemversion As String, _
                       ByVal whencreated As Date, ByVal whenchanged As Date, _
                       ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _description = description
            _operatingsystem = operatingsystem
            _operatingsystemversion = operatingsystemversion
            _whencreated = whencreated
            _whenchanged = whenchanged
            _rootou = rootOU
            _distinguishedname = distinguishedname
        End Sub

        ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        ReadOnly Property OperatingSystem() As String
            Get
                Return _operatingsystem
            End Get
        End Property

        ReadOnly Property OperatingSystemVersion() As String
            Get
                Return _operatingsystemversion
            End Get
        End Property

        ReadOnly Property WhenCreated() As Date
            Get
                ' The parse uses the current culture, so the round trip only holds while that
                ' culture matches the one used when the text was stored.
                Return _whencreated
            End Get
        End Property

        ReadOnly Property WhenChanged() As Date
            Get
                Return _whenchanged
            End Get
        End Property

        Property RootOU() As String
            Get
                Return _rootou
            End Get
            Set(ByVal value As String)
                _rootou = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Report_Computers_Created
        Private _name As String
        Private _description As String
        Private _operatingsystem As String
        Private _operatingsystemversion As String
        Private _whencreated As String
        Private _whenchanged As String
        Private _rootou As String
        Private _distinguishedname As String

        ''' <summary>
        ''' Dates arrive as text and are not checked here.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal description As String, _
                       ByVal operatingsystem As String, ByVal operatingsystemversion As String, _
                       ByVal whencreated As String, ByVal whenchanged As String, _
                       ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _description = description
            _operatingsystem = operatingsystem
            _operatingsystemversion = operatingsystemversion
            _whencreated = whencreated
            _whenchanged = whenchanged
            _rootou = rootOU
            _distinguishedname = distinguishedname
        End Sub

        ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        ReadOnly Property OperatingSystem() As String
            Get
                Return _operatingsystem
            End Get
        End Property

        ReadOnly Property OperatingSystemVersion() As String
            Get
                Return _operatingsystemversion
            End Get
        End Property

        ReadOnly Property WhenCreated() As Date
            Get
                ' CDate runs on every read. Text that does not parse as a date throws
                ' InvalidCastException here, not at construction.
                Return _whencreated
            End Get
        End Property

        ReadOnly Property WhenChanged() As Date
            Get
                Return _whenchanged
            End Get
        End Property

        Property RootOU() As String
            Get
                Return _rootou
            End Get
            Set(ByVal value As String)
                _rootou = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Report_Custom_Filter
        Private _name As String
        Private _displayname As String
        Private _description As String
        ''' <summary>
        ''' As in Report_Computers_OS, the Dates are stored as text and parsed back on every read.
        ''' </summary>
        Private _whencreated As String
        Private _whenchanged As String
        Private _rootou As String
        Private _distinguishedname As String

        Public Sub New(ByVal name As String, ByVal displayname As String, ByVal description As String, _
                      ByVal whencreated As Date, ByVal whenchanged As Date, _
                      ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _displayname = displayname
            _description = description
            _whencreated = whencreated
            _whenchanged = whenchanged
            _rootou = rootOU
            _distinguishedname = distinguishedname
        End Sub

        ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Property DisplayName() As String
            Get
                Return _displayname
            End Get
            Set(ByVal value As String)
                _displayname = value
            End Set
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        ReadOnly Property WhenCreated() As Date
            Get
                Return _whencreated
            End Get
        End Property

        ReadOnly Property WhenChanged() As Date
            Get
                Return _whenchanged
            End Get
        End Property

        Property RootOU() As String
            Get
                Return _rootou
            End Get
            Set(ByVal value As String)
                _rootou = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Report_Computers_Ping
        Private _name As String
        Private _ip As String
        Private _status As String
        Private _rtt As String
        Private _description As String
        Private _operatingsystem As String
        Private _operatingsystemversion As String
        ''' <summary>
        ''' Dates are stored as text. The constructor and setters format them and the getters parse
        ''' them, all with the current culture.
        ''' </summary>
        Private _whencreated As String
        Private _whenchanged As String
        Private _rootou As String
        Private _distinguishedname As String
        Private _logoncount As Integer

        Public Sub New(ByVal name As String, ByVal ip As String, ByVal status As String, ByVal rtt As String, _
                       ByVal description As String, _
                       ByVal operatingsystem As String, ByVal operatingsystemversion As String, _
                       ByVal whencreated As Date, ByVal whenchanged As Date, _
                       ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _ip = ip
            _status = status
            _rtt = rtt
            _description = description
            _operatingsystem = operatingsystem
            _operatingsystemversion = operatingsystemversion
            _whencreated = whencreated
            _whenchanged = whenchanged
            _rootou = rootOU
            _distinguishedname = distinguishedname
        End Sub

        Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Property IP() As String
            Get
                Return _ip
            End Get
            Set(ByVal value As String)
                _ip = value
            End Set
        End Property

        Property Status() As String
            Get
                Return _status
            End Get
            Set(ByVal value As String)
                _status = value
            End Set
        End Property

        Property RTT() As String
            Get
                Return _rtt
            End Get
            Set(ByVal value As String)
                _rtt = value
            End Set
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Property OperatingSystem() As String
            Get
                Return _operatingsystem
            End Get
            Set(ByVal value As String)
                _operatingsystem = value
            End Set
        End Property

        Property OperatingSystemVersion() As String
            Get
                Return _operatingsystemversion
            End Get
            Set(ByVal value As String)
                _operatingsystemversion = value
            End Set
        End Property

        Property WhenCreated() As Date
            Get
                Return _whencreated
            End Get
            Set(ByVal value As Date)
                _whencreated = value
            End Set
        End Property

        Property WhenChanged() As Date
            Get
                Return _whenchanged
            End Get
            Set(ByVal value As Date)
                _whenchanged = value
            End Set
        End Property

        Property RootOU() As String
            Get
                Return _rootou
            End Get
            Set(ByVal value As String)
                _rootou = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Report_Users
        Private _name As String
        Private _givenname As String
        Private _initials As String
        Private _lastname As String
        Private _description As String
        Private _rootOU As String
        Private _distinguishedname As String

        Public Sub New(ByVal name As String, ByVal givenname As String, ByVal initials As String, ByVal lastname As String, _
                       ByVal description As String, ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _givenname = givenname
            _initials = initials
            _lastname = lastname
            _description = description
            _rootOU = rootOU
            _distinguishedname = distinguishedname
        End Sub

        Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Property Givenname() As String
            Get
                Return _givenname
            End Get
            Set(ByVal value As String)
                _givenname = value
            End Set
        End Property

        Property Initials() As String
            Get
                Return _initials
            End Get
            Set(ByVal value As String)
                _initials = value
            End Set
        End Property

        Property Lastname() As String
            Get
                Return _lastname
            End Get
            Set(ByVal value As String)
                _lastname = value
            End Set
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Property RootOU() As String
            Get
                Return _rootOU
            End Get
            Set(ByVal value As String)
                _rootOU = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Report_Users_Logon
        Private _name As String
        Private _givenname As String
        Private _initials As String
        Private _lastname As String
        Private _description As String
        Private _loginscript As String
        Private _rootOU As String
        Private _distinguishedname As String

        Public Sub New(ByVal name As String, ByVal givenname As String, ByVal initials As String, ByVal lastname As String, _
                       ByVal description As String, ByVal loginscript As String, ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _givenname = givenname
            _initials = initials
            _lastname = lastname
            _description = description
            _loginscript = loginscript
            _rootOU = rootOU
            _distinguishedname = distinguishedname
        End Sub

        Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Property Givenname() As String
            Get
                Return _givenname
            End Get
            Set(ByVal value As String)
                _givenname = value
            End Set
        End Property

        Property Initials() As String
            Get
                Return _initials
            End Get
            Set(ByVal value As String)
                _initials = value
            End Set
        End Property

        Property Lastname() As String
            Get
                Return _lastname
            End Get
            Set(ByVal value As String)
                _lastname = value
            End Set
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Property LoginScript() As String
            Get
                Return _loginscript
            End Get
            Set(ByVal value As String)
                _loginscript = value
            End Set
        End Property

        Property RootOU() As String
            Get
                Return _rootOU
            End Get
            Set(ByVal value As String)
                _rootOU = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Report_Users_PrimaryGroup
        Private _name As String
        Private _givenname As String
        Private _initials As String
        Private _lastname As String
        Private _description As String
        Private _primarygroup As String
        Private _rootOU As String
        Private _distinguishedname As String

        Public Sub New(ByVal name As String, ByVal givenname As String, ByVal initials As String, ByVal lastname As String, _
                       ByVal description As String, ByVal primarygroup As String, ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _givenname = givenname
            _initials = initials
            _lastname = lastname
            _description = description
            _primarygroup = primarygroup
            _rootOU = rootOU
            _distinguishedname = distinguishedname
        End Sub

        Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Property Givenname() As String
            Get
                Return _givenname
            End Get
            Set(ByVal value As String)
                _givenname = value
            End Set
        End Property

        Property Initials() As String
            Get
                Return _initials
            End Get
            Set(ByVal value As String)
                _initials = value
            End Set
        End Property

        Property Lastname() As String
            Get
                Return _lastname
            End Get
            Set(ByVal value As String)
                _lastname = value
            End Set
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Property PrimaryGroup() As String
            Get
                Return _primarygroup
            End Get
            Set(ByVal value As String)
                _primarygroup = value
            End Set
        End Property

        Property RootOU() As String
            Get
                Return _rootOU
            End Get
            Set(ByVal value As String)
                _rootOU = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Report_Users_LastLogon
        Private _name As String
        Private _givenname As String
        Private _initials As String
        Private _lastname As String
        Private _description As String
        ''' <summary>
        ''' Last logon stays a String throughout this class, so whatever text the caller passes is
        ''' returned unchanged.
        ''' </summary>
        Private _lastlogon As String
        Private _rootOU As String
        Private _distinguishedname As String

        Public Sub New(ByVal name As String, ByVal givenname As String, ByVal initials As String, ByVal lastname As String, _
                       ByVal description As String, ByVal lastlogon As String, ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _givenname = givenname
            _initials = initials
            _lastname = lastname
            _description = description
            _lastlogon = lastlogon
            _rootOU = rootOU
            _distinguishedname = distinguishedname
        End Sub

        Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Property Givenname() As String
            Get
                Return _givenname
            End Get
            Set(ByVal value As String)
                _givenname = value
            End Set
        End Property

        Property Initials() As String
            Get
                Return _initials
            End Get
            Set(ByVal value As String)
                _initials = value
            End Set
        End Property

        Property Lastname() As String
            Get
                Return _lastname
            End Get
            Set(ByVal value As String)
                _lastname = value
            End Set
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Property LastLogon() As String
            Get
                Return _lastlogon
            End Get
            Set(ByVal value As String)
                _lastlogon = value
            End Set
        End Property

        Property RootOU() As String
            Get
                Return _rootOU
            End Get
            Set(ByVal value As String)
                _rootOU = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Report_Users_PasswordLastSet
        Private _name As String
        Private _givenname As String
        Private _initials As String
        Private _lastname As String
        Private _description As String
        Private _rootOU As String
        Private _distinguishedname As String
        Private _days As Integer
        Private _passwordlastset As String
        Private _badpasswordtime As String
        Private _badpasswordcount As Integer

        Public Sub New(ByVal name As String, ByVal givenname As String, ByVal initials As String, ByVal lastname As String, _
                       ByVal description As String, ByVal passwordlastset As String, _
                       ByVal days As Integer, ByVal badpasswordtime As String, ByVal badpasswordcount As Integer, _
                       ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _givenname = givenname
            _initials = initials
            _lastname = lastname
            _description = description
            _passwordlastset = passwordlastset
            _days = days
            _badpasswordtime = badpasswordtime
            _badpasswordcount = badpasswordcount
            _rootOU = rootOU
            _distinguishedname = distinguishedname
        End Sub

        Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Property Givenname() As String
            Get
                Return _givenname
            End Get
            Set(ByVal value As String)
                _givenname = value
            End Set
        End Property

        Property Initials() As String
            Get
                Return _initials
            End Get
            Set(ByVal value As String)
                _initials = value
            End Set
        End Property

        Property Lastname() As String
            Get
                Return _lastname
            End Get
            Set(ByVal value As String)
                _lastname = value
            End Set
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Property PasswordLastSet() As String
            Get
                Return _passwordlastset
            End Get
            Set(ByVal value As String)
                _passwordlastset = value
            End Set
        End Property

        Property DaysSinceLastChange() As Integer
            Get
                Return _days
            End Get
            Set(ByVal value As Integer)
                _days = value
            End Set
        End Property

        Property BadPasswordTime() As String
            Get
                Return _badpasswordtime
            End Get
            Set(ByVal value As String)
                _badpasswordtime = value
            End Set
        End Property

        Property BadPasswordCount() As Integer
            Get
                Return _badpasswordcount
            End Get
            Set(ByVal value As Integer)
                _badpasswordcount = value
            End Set
        End Property

        Property RootOU() As String
            Get
                Return _rootOU
            End Get
            Set(ByVal value As String)
                _rootOU = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

    Public Class Report_Users_PasswordExpirationTime
        Private _name As String
        Private _givenname As String
        Private _initials As String
        Private _lastname As String
        Private _description As String
        ''' <summary>
        ''' Held and returned as a String exactly as given. No date conversion happens in this
        ''' class.
        ''' </summary>
        Private _passwordexpirationtime As String
        Private _rootOU As String
        Private _distinguishedname As String

        Public Sub New(ByVal name As String, ByVal givenname As String, ByVal initials As String, ByVal lastname As String, _
                       ByVal description As String, ByVal passwordexpirationtime As String, _
                       ByVal rootOU As String, ByVal distinguishedname As String)
            _name = name
            _givenname = givenname
            _initials = initials
            _lastname = lastname
            _description = description
            _passwordexpirationtime = passwordexpirationtime
            _rootOU = rootOU
            _distinguishedname = distinguishedname
        End Sub

        Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Property Givenname() As String
            Get
                Return _givenname
            End Get
            Set(ByVal value As String)
                _givenname = value
            End Set
        End Property

        Property Initials() As String
            Get
                Return _initials
            End Get
            Set(ByVal value As String)
                _initials = value
            End Set
        End Property

        Property Lastname() As String
            Get
                Return _lastname
            End Get
            Set(ByVal value As String)
                _lastname = value
            End Set
        End Property

        Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Property PasswordExpiration() As String
            Get
                Return _passwordexpirationtime
            End Get
            Set(ByVal value As String)
                _passwordexpirationtime = value
            End Set
        End Property

        Property RootOU() As String
            Get
                Return _rootOU
            End Get
            Set(ByVal value As String)
                _rootOU = value
            End Set
        End Property

        Property DistinguishedName() As String
            Get
                Return _distinguishedname
            End Get
            Set(ByVal value As String)
                _distinguishedname = value
            End Set
        End Property

    End Class

End Module
#End Region
