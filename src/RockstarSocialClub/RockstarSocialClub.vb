' Defines plain data holders for a crew service's payloads: crew listings, featured crews with
' attached news, rank hierarchies and an editable crew settings record. The classes have no logic
' and no constructors, and every member is an auto-implemented read/write property, so values are
' stored exactly as assigned with no validation. RootObject is the top-level container and holds
' lists of Crew, Featured and News2; Featured nests a News, and EditCrew nests a Hierarchy that
' lists Rank objects. Numbers start at zero, flags at False, and strings and lists at Nothing, so
' an unset field can't be told apart from a real zero or False.
Namespace RockstarSocialClub

    ''' <summary>
    ''' One crew entry with identity, display, count and permission-style Boolean fields;
    ''' RootObject.crews holds a list of these. EditCrew repeats every one of these fields under the
    ''' same names but doesn't inherit from Crew, so a field added here must be added there
    ''' separately, and no conversion between them exists.
    ''' </summary>
    Public Class Crew
        Public Property MemberId() As Integer
        Public Property CrewId() As Integer
        Public Property CrewName() As String
        Public Property NameStripped() As String
        Public Property CrewTag() As String
        Public Property CrewMotto() As String
        Public Property CrewUrl() As String
        Public Property MemberCount() As Integer
        Public Property IsPrivate() As Boolean
        Public Property IsPrimary() As Boolean
        Public Property RankOrder() As Integer
        Public Property CrewType() As String
        Public Property IsFounderCrew() As Boolean
        Public Property FriendCount() As Integer
        Public Property IsSystemPrivate() As Boolean
        Public Property IsOpen() As Boolean
        Public Property Dev() As Boolean
        Public Property Position() As Integer
        Public Property Xp() As Integer
        Public Property CrewColour() As String
        Public Property Division() As String
        Public Property HasMembers() As Boolean
        Public Property HasBannedPlayers() As Boolean
        Public Property HasJoinRequests() As Boolean
        Public Property CanViewManagePage() As Boolean
        Public Property CanEditCrewSettings() As Boolean
        Public Property CanInvite() As Boolean
        Public Property CanLeave() As Boolean
        Public Property ShowActions() As Boolean
        Public Property CanJoin() As Boolean
        Public Property IsLoggedIn() As Boolean
        Public Property CanRequestInvite() As Boolean
        Public Property IsJoinRequestPending() As Boolean

        Public Property ShowMaxExceededBtn() As Boolean
        Public Property IsMember() As Boolean
    End Class

    ''' <summary>
    ''' News item nested in Featured.News; DateTime and LastPost are kept as raw strings, so no
    ''' parsing or format check happens here.
    ''' </summary>
    Public Class News
        Public Property Title() As String
        Public Property ItemID() As Integer
        Public Property Slug() As String
        Public Property PreviewImage() As String
        Public Property Content() As String
        Public Property TotalComments() As Integer
        Public Property LastPost() As String
        Public Property Author() As String
        Public Property DateTime() As String
        ''' <summary>
        ''' Stays Nothing until assigned, so code that loops over the tags must check for Nothing
        ''' first.
        ''' </summary>
        Public Property Tags() As List(Of Tag)
    End Class

    ''' <summary>
    ''' A subset of the Crew fields plus CrewReason and one nested News item; it has no MemberId
    ''' and, of the action flags, only ShowActions.
    ''' </summary>
    Public Class Featured
        Public Property CrewId() As Integer
        Public Property CrewName() As String
        Public Property CrewTag() As String
        Public Property CrewMotto() As String
        Public Property CrewUrl() As String
        Public Property CrewType() As String
        Public Property MemberCount() As Integer
        Public Property IsPrivate() As Boolean
        Public Property IsFounderCrew() As Boolean
        Public Property CrewReason() As String
        ''' <summary>
        ''' A single News, not a list, and Nothing when no item was set.
        ''' </summary>
        Public Property News() As News
        Public Property ShowActions() As Boolean
        Public Property CrewColour() As String
    End Class

    ''' <summary>
    ''' One rank inside a Hierarchy, holding its name, order, member count, permission strings and
    ''' the switches for which actions and display options apply.
    ''' </summary>
    Public Class Rank
        Public Property RankName() As String
        Public Property Description() As String
        Public Property RankOrder() As Integer
        Public Property RankMemberCount() As Integer
        ''' <summary>
        ''' Long gives 64 bits, so a flag value above Integer.MaxValue still fits without overflow.
        ''' </summary>
        Public Property SystemFlags() As Long
        Public Property Permissions() As List(Of String)
        Public Property AvatarSize() As String
        Public Property ShowName() As Boolean
        Public Property ShowViewAll() As Boolean
        Public Property UseSlider() As Boolean
        ''' <summary>
        ''' Entries are untyped Object, so consumers must cast or inspect each one; this class
        ''' doesn't fix what a member looks like.
        ''' </summary>
        Public Property Members() As List(Of Object)


        Public Property ShowPromote() As Boolean
        Public Property ShowDemote() As Boolean
        Public Property ShowKick() As Boolean
        Public Property ShowBan() As Boolean
        Public Property ShowInvite() As Boolean
        Public Property InviteText() As String
        Public Property InviteSubText() As String
    End Class

    ''' <summary>
    ''' A crew's rank structure plus fields such as IsLeader and MyRank and several Boolean
    ''' page-state flags; EditCrew.Hierarchy holds one of these.
    ''' </summary>
    Public Class Hierarchy
        Public Property Total() As Integer
        Public Property CrewId() As Integer
        Public Property CrewName() As String
        Public Property IsLeader() As Boolean
        Public Property MyRank() As Integer
        ''' <summary>
        ''' Total and the ranks' RankMemberCount values are separate properties, and nothing here
        ''' keeps them consistent with each other.
        ''' </summary>
        Public Property Ranks() As List(Of Rank)
        Public Property Status() As Boolean
        Public Property ShowLanguageSwitcher() As Boolean
        Public Property SelectedPlatformType() As String
        Public Property IsProfileBlocked() As Boolean
        Public Property Comparing() As Boolean
        Public Property IsLoggedIn() As Boolean
        Public Property LoginTracker() As Boolean
        Public Property EventsAdsSlideUserOptedOut() As Boolean
        Public Property IsRosUnavailable() As Boolean
        Public Property IsGsUnavailable() As Boolean
    End Class

    Public Class Tag
        Public Property TagID() As Integer
        Public Property Name() As String
        Public Property PostCount() As Integer
    End Class
    ''' <summary>
    ''' Field-for-field the same as News except that Tags uses Tag2; the two are distinct types, so
    ''' a News2 from RootObject.news can't be assigned to Featured.News without copying each field.
    ''' </summary>
    Public Class News2
        Public Property Title() As String
        Public Property ItemID() As Integer
        Public Property Slug() As String
        Public Property PreviewImage() As String
        Public Property Content() As String
        Public Property TotalComments() As Integer
        Public Property LastPost() As String
        Public Property Author() As String
        Public Property DateTime() As String
        Public Property Tags() As List(Of Tag2)
    End Class

    ''' <summary>
    ''' Same shape as Tag, kept as its own type so News2 doesn't share Tag with News.
    ''' </summary>
    Public Class Tag2
        Public Property TagID() As Integer
        Public Property Name() As String
        Public Property PostCount() As Integer
    End Class

    Public Class EditCrew
        Public Property MemberId() As Integer
        Public Property CrewId() As Integer
        Public Property CrewName() As String
        Public Property NameStripped() As String
        Public Property CrewTag() As String
        Public Property CrewMotto() As String
        Public Property CrewUrl() As String
        Public Property MemberCount() As Integer
        Public Property IsPrivate() As Boolean
        Public Property IsPrimary() As Boolean
        Public Property RankOrder() As Integer
        Public Property CrewType() As String
        Public Property IsFounderCrew() As Boolean
        Public Property FriendCount() As Integer
        Public Property IsSystemPrivate() As Boolean
        Public Property IsOpen() As Boolean
        Public Property Dev() As Boolean
        Public Property Position() As Integer
        Public Property Xp() As Integer
        Public Property CrewColour() As String
        Public Property Division() As String
        Public Property HasMembers() As Boolean
        Public Property HasBannedPlayers() As Boolean
        Public Property HasJoinRequests() As Boolean
        Public Property CanViewManagePage() As Boolean
        Public Property CanEditCrewSettings() As Boolean
        Public Property CanInvite() As Boolean
        Public Property CanLeave() As Boolean
        ''' <summary>
        ''' Only EditCrew nests a Hierarchy; Crew has no such field.
        ''' </summary>
        Public Property Hierarchy() As Hierarchy
        Public Property ShowActions() As Boolean
        Public Property CanJoin() As Boolean
        Public Property IsLoggedIn() As Boolean
        Public Property CanRequestInvite() As Boolean
        Public Property IsJoinRequestPending() As Boolean
        Public Property ShowMaxExceededBtn() As Boolean
        Public Property IsMember() As Boolean
        Public Property loadData() As Boolean
        ''' <summary>
        ''' From here on, names start lowercase, unlike the PascalCase names above; VB ignores case
        ''' in identifiers, so only spelling keeps them apart.
        ''' </summary>
        Public Property __RequestVerificationToken() As String
        Public Property recruitmentStatus() As String
        ''' <summary>
        ''' crewColor and CrewColour differ in spelling, not just case, so they are two separate
        ''' properties that can hold different values.
        ''' </summary>
        Public Property crewColor() As String
        ''' <summary>
        ''' Ten separate string properties rather than a collection, so code that handles them in
        ''' turn must name each of rankTitle1 through rankTitle10.
        ''' </summary>
        Public Property rankTitle1() As String
        Public Property rankTitle2() As String
        Public Property rankTitle3() As String
        Public Property rankTitle4() As String
        Public Property rankTitle5() As String
        Public Property rankTitle6() As String
        Public Property rankTitle7() As String
        Public Property rankTitle8() As String
        Public Property rankTitle9() As String
        Public Property rankTitle10() As String
        Public Property crewAnimation() As String
    End Class

    ''' <summary>
    ''' Top-level container that ties the other types together through lists plus two single string
    ''' fields.
    ''' </summary>
    Public Class RootObject
        Public Property crews() As List(Of Crew)

        Public Property featured() As List(Of Featured)

        ''' <summary>
        ''' Uses News2, not News, so these items carry Tag2 lists rather than Tag lists.
        ''' </summary>
        Public Property news() As List(Of News2)

        Public Property games() As List(Of String)

        Public Property types() As List(Of String)


        ''' <summary>
        ''' plat and game are single strings, while games and types are lists of strings; nothing
        ''' here ties game to an entry in games.
        ''' </summary>
        Public Property plat() As String


        Public Property game() As String

    End Class

End Namespace
