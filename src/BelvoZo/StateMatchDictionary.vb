' Builds a case-insensitive lookup from state and province spellings to a SingleState record
' holding a full name and a two-letter code. Every entry point lowercases its key with the
' invariant culture, so stored keys and lookups meet in the same form. The parameterless
' constructor fills the table from the built-in list. The file constructor runs that first and
' then reads override lines that replace or extend entries. Callers test membership through the
' default property, then read the record, long name or short name by the same key.
Imports System.IO

''' <summary>
''' Uses the hashtable inside DictionaryBase to map lowercase String keys to SingleState values;
''' many keys share the same long and short names.
''' </summary>
Public Class StateMatchDictionary

    Inherits System.Collections.DictionaryBase
    ''' <summary>
    ''' Stores the given record under the lowercased key without touching the record's own Key
    ''' field, so Item.Key may differ from the stored key. Adding a key that is already present
    ''' after lowercasing throws ArgumentException from the inner hashtable.
    ''' </summary>
    Public Sub Add(ByVal Key As String,
                    ByVal Item As SingleState)
        MyBase.Dictionary.Add(Key.ToLowerInvariant(), Item)
    End Sub
    ''' <summary>
    ''' Builds a new SingleState whose Key is already lowercased, so the record and the dictionary
    ''' entry agree. A duplicate key throws here too, which is why addOverrideState removes the old
    ''' entry first.
    ''' </summary>
    Public Sub Add(Key As String, LongName As String, ShortName As String)
        Dim mySingleState As New SingleState()
        mySingleState.Key = Key.ToLowerInvariant()
        mySingleState.LongName = LongName
        mySingleState.ShortName = ShortName
        MyBase.Dictionary.Add(mySingleState.Key, mySingleState)
    End Sub

    ''' <summary>
    ''' This is the default property, so dict("Calif") yields True rather than the record; use Item
    ''' to fetch the entry. "CALIF" and "calif" both become "calif" and both return True. A Nothing
    ''' key throws NullReferenceException on ToLowerInvariant.
    ''' </summary>
    Default Public ReadOnly Property ContainsKey(ByVal key As String) As Boolean
        Get
            Return MyBase.Dictionary.Contains(key.ToLowerInvariant())
        End Get
    End Property


    ''' <summary>
    ''' Returns Nothing when the key is absent, because the hashtable indexer yields Nothing for a
    ''' missing key and CType passes it through.
    ''' </summary>
    Public ReadOnly Property Item(ByVal Key As String) As SingleState
        Get
            Return CType(MyBase.Dictionary.Item(Key.ToLowerInvariant), SingleState)
        End Get

    End Property

    ''' <summary>
    ''' Looks up the record and returns its code; for example "Penna" becomes "penna" and gives
    ''' "PA". For a key not in the table the record is Nothing and reading ShortName throws
    ''' NullReferenceException, so check ContainsKey first.
    ''' </summary>
    Public ReadOnly Property getShortName(ByVal Key As String) As String
        Get
            Dim mySingleState As SingleState = CType(MyBase.Dictionary.Item(Key.ToLowerInvariant), SingleState)
            Return mySingleState.ShortName
        End Get
    End Property


    ''' <summary>
    ''' Uses the same lookup as getShortName but returns the full name; for example "n mex" gives
    ''' "New Mexico". A missing key behaves the same way.
    ''' </summary>
    Public ReadOnly Property getLongName(ByVal Key As String) As String
        Get
            Dim mySingleState As SingleState = CType(MyBase.Dictionary.Item(Key.ToLowerInvariant), SingleState)
            Return mySingleState.LongName
        End Get
    End Property

    ''' <summary>
    ''' Loads the built-in entries through Me.New first, so override lines win over built-in keys. A
    ''' missing file is not an error; the dictionary then keeps only the built-in entries.
    ''' </summary>
    Public Sub New(ByVal overRideFile As String)
        Me.New()
        If My.Computer.FileSystem.FileExists(overRideFile) Then
            Dim parser As New StreamReader(overRideFile)
            ' Reads until Peek reports the end of the stream (-1), trimming each line before any
            ' checks.
            Do While parser.Peek <> -1
                Dim Line As String = parser.ReadLine.Trim
                ' Lines beginning with # are skipped. Because the line is already trimmed, a #
                ' after leading spaces still marks the line as skipped.
                If Not Line.StartsWith("#") Then
                    Dim endOfStateLine As Integer
                    ' Drops everything from the first semicolon onward, so "bc, British Columbia,
                    ' BC ; note" keeps "bc, British Columbia, BC".
                    endOfStateLine = Line.IndexOf(";")
                    If endOfStateLine >= 0 Then
                        Line = Line.Substring(0, endOfStateLine).Trim
                    End If

                    ' Exactly three comma-separated fields are needed: key, long name, short name.
                    ' A blank line splits into one field and a line with an extra comma into four,
                    ' so both are skipped.
                    Dim fields() As String = Line.Split(","c)
                    If fields.Length = 3 Then
                        ' Lengths are never negative, so the product is above zero only when all
                        ' three trimmed fields are non-empty. For example, "ca,,CA" gives 2*0*2 =
                        ' 0 and is skipped.
                        If fields(0).Trim.Length * fields(1).Trim.Length * fields(2).Trim.Length > 0 Then
                            ' When several file lines share a key, the last one wins, because each
                            ' call removes whatever entry came before.
                            addOverrideState(fields(0).Trim, fields(1).Trim, fields(2).Trim)
                        End If
                    End If
                End If
            Loop
            parser.Close()
        End If
    End Sub


    ''' <summary>
    ''' Fills the table with the built-in spellings only.
    ''' </summary>
    Public Sub New()
        LoadPredefinedStates()
    End Sub

    ''' <summary>
    ''' Removes any entry whose lowercased key matches before adding, so an override replaces the
    ''' old entry instead of throwing on a duplicate. The old record is discarded whole, so both
    ''' names come from the override.
    ''' </summary>
    Private Sub addOverrideState(key As String, LongName As String, ShortName As String)
        If MyBase.Dictionary.Contains(key.ToLowerInvariant) Then
            MyBase.Dictionary.Remove(key.ToLowerInvariant)
        End If
        Me.Add(key, LongName, ShortName)
    End Sub


    ''' <summary>
    ''' Because this method is public, calling it after construction clears every entry, including
    ''' overrides read from a file, and restores the built-in list.
    ''' </summary>
    Public Sub LoadPredefinedStates()

        ' Clearing first lets repeated calls succeed; without it, the first Add of a key that
        ' already exists would throw.
        MyBase.Dictionary.Clear()

        ' Each state gets its code, full name and common abbreviations as keys. Mixed-case keys
        ' such as "AL" are stored as "al", so every key must stay distinct from all others after
        ' lowercasing, or Add throws.
        Me.Add("AL", "Alabama", "AL")
        Me.Add("Alabama", "Alabama", "AL")
        Me.Add("ala", "Alabama", "AL")
        Me.Add("AK", "Alaska", "AK")
        Me.Add("Alaska", "Alaska", "AK")
        Me.Add("alas", "Alaska", "AK")
        Me.Add("AZ", "Arizona", "AZ")
        Me.Add("Arizona", "Arizona", "AZ")
        Me.Add("ariz", "Arizona", "AZ")
        Me.Add("AR", "Arkansas", "AR")
        Me.Add("Arkansas", "Arkansas", "AR")
        Me.Add("ark", "Arkansas", "AR")
        Me.Add("CA", "California", "CA")
        Me.Add("California", "California", "CA")
        Me.Add("cal", "California", "CA")
        Me.Add("calf", "California", "CA")
        Me.Add("calif", "California", "CA")
        Me.Add("CO", "Colorado", "CO")
        Me.Add("Colorado", "Colorado", "CO")
        Me.Add("colo", "Colorado", "CO")
        Me.Add("col", "Colorado", "CO")
        Me.Add("CT", "Connecticut", "CT")
        Me.Add("Connecticut", "Connecticut", "CT")
        Me.Add("conn", "Connecticut", "CT")
        Me.Add("DE", "Delaware", "DE")
        Me.Add("Delaware", "Delaware", "DE")
        Me.Add("del", "Delaware", "DE")
        Me.Add("dluscg", "Delaware", "DE")
        Me.Add("DC", "District of Columbia", "DC")
        Me.Add("District of Columbia", "District of Columbia", "DC")
        Me.Add("FL", "Florida", "FL")
        Me.Add("Florida", "Florida", "FL")
        Me.Add("fla", "Florida", "FL")
        Me.Add("flor", "Florida", "FL")
        Me.Add("GA", "Georgia", "GA")
        Me.Add("Georgia", "Georgia", "GA")
        Me.Add("HI", "Hawaii", "HI")
        Me.Add("Hawaii", "Hawaii", "HI")
        Me.Add("ID", "Idaho", "ID")
        Me.Add("Idaho", "Idaho", "ID")
        Me.Add("ida", "Idaho", "ID")
        Me.Add("IL", "Illinois", "IL")
        Me.Add("Illinois", "Illinois", "IL")
        Me.Add("ill", "Illinois", "IL")
        Me.Add("ills", "Illinois", "IL")
        Me.Add("IN", "Indiana", "IN")
        Me.Add("Indiana", "Indiana", "IN")
        Me.Add("ind", "Indiana", "IN")
        Me.Add("IA", "Iowa", "IA")
        Me.Add("Iowa", "Iowa", "IA")
        Me.Add("KS", "Kansas", "KS")
        Me.Add("Kansas", "Kansas", "KS")
        Me.Add("kan", "Kansas", "KS")
        Me.Add("kans", "Kansas", "KS")
        Me.Add("KY", "Kentucky", "KY")
        Me.Add("Kentucky", "Kentucky", "KY")
        Me.Add("ken", "Kentucky", "KY")
        Me.Add("kent", "Kentucky", "KY")
        Me.Add("LA", "Louisiana", "LA")
        Me.Add("Louisiana", "Louisiana", "LA")
        Me.Add("ME", "Maine", "ME")
        Me.Add("Maine", "Maine", "ME")
        Me.Add("MD", "Maryland", "MD")
        Me.Add("Maryland", "Maryland", "MD")
        Me.Add("MA", "Massachusetts", "MA")
        Me.Add("Massachusetts", "Massachusetts", "MA")
        Me.Add("mass", "Massachusetts", "MA")
        Me.Add("MI", "Michigan", "MI")
        Me.Add("Michigan", "Michigan", "MI")
        Me.Add("mich", "Michigan", "MI")
        Me.Add("MN", "Minnesota", "MN")
        Me.Add("Minnesota", "Minnesota", "MN")
        Me.Add("minn", "Minnesota", "MN")
        Me.Add("MS", "Mississippi", "MS")
        Me.Add("Mississippi", "Mississippi", "MS")
        Me.Add("miss", "Mississippi", "MS")
        Me.Add("MO", "Missouri", "MO")
        Me.Add("Missouri", "Missouri", "MO")
        Me.Add("MT", "Montana", "MT")
        Me.Add("Montana", "Montana", "MT")
        Me.Add("mont", "Montana", "MT")
        Me.Add("NE", "Nebraska", "NE")
        Me.Add("Nebraska", "Nebraska", "NE")
        Me.Add("neb", "Nebraska", "NE")
        Me.Add("nebr", "Nebraska", "NE")
        Me.Add("NV", "Nevada", "NV")
        Me.Add("Nevada", "Nevada", "NV")
        Me.Add("nev", "Nevada", "NV")
        Me.Add("NH", "New Hampshire", "NH")
        Me.Add("New Hampshire", "New Hampshire", "NH")
        Me.Add("NJ", "New Jersey", "NJ")
        Me.Add("New Jersey", "New Jersey", "NJ")
        Me.Add("NM", "New Mexico", "NM")
        Me.Add("New Mexico", "New Mexico", "NM")
        ' Keys may contain spaces, and lookups must match the spacing exactly, since only case is
        ' folded.
        Me.Add("n mex", "New Mexico", "NM")
        Me.Add("new m", "New Mexico", "NM")

        Me.Add("NY", "New York", "NY")
        Me.Add("New York", "New York", "NY")
        Me.Add("n york", "New York", "NY")
        Me.Add("NC", "North Carolina", "NC")
        Me.Add("North Carolina", "North Carolina", "NC")
        Me.Add("n car", "North Carolina", "NC")
        Me.Add("ND", "North Dakota", "ND")
        Me.Add("North Dakota", "North Dakota", "ND")
        Me.Add("n dac", "North Dakota", "ND")
        Me.Add("OH", "Ohio", "OH")
        Me.Add("Ohio", "Ohio", "OH")
        Me.Add("OK", "Oklahoma", "OK")
        Me.Add("Oklahoma", "Oklahoma", "OK")
        Me.Add("okla", "Oklahoma", "OK")
        Me.Add("OR", "Oregon", "OR")
        Me.Add("Oregon", "Oregon", "OR")
        Me.Add("oreg", "Oregon", "OR")
        Me.Add("ore", "Oregon", "OR")
        Me.Add("PA", "Pennsylvania", "PA")
        Me.Add("Pennsylvania", "Pennsylvania", "PA")
        Me.Add("penn", "Pennsylvania", "PA")
        Me.Add("penna", "Pennsylvania", "PA")
        Me.Add("RI", "Rhode Island", "RI")
        ' Both this long form and "Rhode Island" map to a record whose long name is "Rhode
        ' Island".
        Me.Add("Rhode Island and Providence Plantations", "Rhode Island", "RI")
        Me.Add("Rhode Island", "Rhode Island", "RI")
        Me.Add("ri and pp", "Rhode Island", "RI")
        Me.Add("SC", "South Carolina", "SC")
        Me.Add("South Carolina", "South Carolina", "SC")
        Me.Add("s car", "South Carolina", "SC")
        Me.Add("SD", "South Dakota", "SD")
        Me.Add("South Dakota", "South Dakota", "SD")
        Me.Add("s dak", "South Dakota", "SD")
        Me.Add("TN", "Tennessee", "TN")
        Me.Add("Tennessee", "Tennessee", "TN")
        Me.Add("tenn", "Tennessee", "TN")
        Me.Add("TX", "Texas", "TX")
        Me.Add("Texas", "Texas", "TX")
        Me.Add("tex", "Texas", "TX")
        Me.Add("UT", "Utah", "UT")
        Me.Add("Utah", "Utah", "UT")
        Me.Add("VT", "Vermont", "VT")
        Me.Add("Vermont", "Vermont", "VT")
        Me.Add("VA", "Virginia", "VA")
        Me.Add("Virginia", "Virginia", "VA")
        Me.Add("WA", "Washington", "WA")
        Me.Add("Washington", "Washington", "WA")
        Me.Add("wash", "Washington", "WA")
        Me.Add("WV", "West Virginia", "WV")
        Me.Add("West Virginia", "West Virginia", "WV")
        Me.Add("w va", "West Virginia", "WV")
        Me.Add("WI", "Wisconsin", "WI")
        Me.Add("Wisconsin", "Wisconsin", "WI")
        Me.Add("wis", "Wisconsin", "WI")
        Me.Add("wisc", "Wisconsin", "WI")
        Me.Add("WY", "Wyoming", "WY")
        Me.Add("Wyoming", "Wyoming", "WY")
        Me.Add("wyo", "Wyoming", "WY")

        ' Territories follow the same pattern of code and full-name keys.
        Me.Add("AS", "American Samoa", "AS")
        Me.Add("American Samoa", "American Samoa", "AS")
        Me.Add("GU", "Guam", "GU")
        Me.Add("Guam", "Guam", "GU")
        Me.Add("MP", "Northern Mariana Islands", "MP")
        Me.Add("Northern Mariana Islands", "Northern Mariana Islands", "MP")
        Me.Add("PR", "Puerto Rico", "PR")
        Me.Add("Puerto Rico", "Puerto Rico", "PR")
        Me.Add("VI", "Virgin Islands", "VI")
        Me.Add("Virgin Islands", "Virgin Islands", "VI")
        Me.Add("FM", "Federated States of Micronesia", "FM")
        Me.Add("Federated States of Micronesia", "Federated States of Micronesia", "FM")
        Me.Add("Micronesia", "Federated States of Micronesia", "FM")
        Me.Add("MH", "Marshall Islands", "MH")
        Me.Add("Marshall Islands", "Marshall Islands", "MH")
        Me.Add("PW", "Palau", "PW")
        Me.Add("Palau", "Palau", "PW")

        'us_vowelless_states,albm,alsk,arsn,arkns,klfrn,klrt,knktkt,tlwr,tstrktfklmb,flrt,jrj,hw,
        'ith,iln,intn,kns,kntk,lxsn,mrlnt,msxst,mxkn,mnst,mssp,msr,mntn,nbrsk,nft,
        'nhmpxr,njrs,nmksk,nyrk,nr0krln,nr0tkt,oklhm,orkn,pnslfn,rhtslntntprftnsplntxtn,s0krln,s0tkt,tns,tks,frmnt,frjn,wxnktn,wstfrjn,
        'wsknsn,ymnk,amrknsm,km,nr0rnmrnslnt,prtrk,frjnslnt,ftrttsttsfmkrnxs,mrxlslnt,

        Me.Add("albm", "Alabama", "AL")
        ' These keys resolve to the same names and codes as the entries above. They share the same
        ' table, so any of them colliding with an earlier key after lowercasing would make Add
        ' throw.
        Me.Add("alsk", "Alaska", "AK")
        Me.Add("arsn", "Arizona", "AZ")
        Me.Add("arkns", "Arkansas", "AR")
        Me.Add("klfrn", "California", "CA")
        Me.Add("klrt", "Colorado", "CO")
        Me.Add("knktkt", "Connecticut", "CT")
        Me.Add("tlwr", "Delaware", "DE")
        Me.Add("tstrktfklmb", "District of Columbia", "DC")
        Me.Add("flrt", "Florida", "FL")
        Me.Add("jrj", "Georgia", "GA")
        Me.Add("hw", "Hawaii", "HI")
        Me.Add("ith", "Idaho", "ID")
        Me.Add("iln", "Illinois", "IL")
        Me.Add("intn", "Indiana", "IN")
        Me.Add("kns", "Kansas", "KS")
        Me.Add("kntk", "Kentucky", "KY")
        Me.Add("lxsn", "Louisiana", "LA")
        Me.Add("mrlnt", "Maryland", "MD")
        Me.Add("msxst", "Massachusetts", "MA")
        Me.Add("mxkn", "Michigan", "MI")
        Me.Add("mnst", "Minnesota", "MN")
        Me.Add("mssp", "Mississippi", "MS")
        Me.Add("msr", "Missouri", "MO")
        Me.Add("mntn", "Montana", "MT")
        Me.Add("nbrsk", "Nebraska", "NE")
        Me.Add("nft", "Nevada", "NV")
        Me.Add("nhmpxr", "New Hampshire", "NH")
        Me.Add("njrs", "New Jersey", "NJ")
        Me.Add("nmksk", "New Mexico", "NM")
        Me.Add("nyrk", "New York", "NY")
        Me.Add("nr0krln", "North Carolina", "NC")
        Me.Add("nr0tkt", "North Dakota", "ND")
        Me.Add("oklhm", "Oklahoma", "OK")
        Me.Add("orkn", "Oregon", "OR")
        Me.Add("pnslfn", "Pennsylvania", "PA")
        ' Unlike the Rhode Island keys above, this key's record carries "Rhode Island and
        ' Providence Plantations" as its long name. As a result, getLongName returns different
        ' text depending on which Rhode Island key was used.
        Me.Add("rhtslntntprftnsplntxtn", "Rhode Island and Providence Plantations", "RI")
        Me.Add("s0krln", "South Carolina", "SC")
        Me.Add("s0tkt", "South Dakota", "SD")
        Me.Add("tns", "Tennessee", "TN")
        Me.Add("tks", "Texas", "TX")
        Me.Add("frmnt", "Vermont", "VT")
        Me.Add("frjn", "Virginia", "VA")
        Me.Add("wxnktn", "Washington", "WA")
        Me.Add("wstfrjn", "West Virginia", "WV")
        Me.Add("wsknsn", "Wisconsin", "WI")
        Me.Add("ymnk", "Wyoming", "WY")
        Me.Add("amrknsm", "American Samoa", "AS")
        Me.Add("km", "Guam", "GU")
        Me.Add("nr0rnmrnslnt", "Northern Mariana Islands", "MP")
        Me.Add("prtrk", "Puerto Rico", "PR")
        Me.Add("frjnslnt", "Virgin Islands", "VI")
        Me.Add("ftrttsttsfmkrnxs", "Federated States of Micronesia", "FM")
        Me.Add("mrxlslnt", "Marshall Islands", "MH")

        ' Provinces and territories use the same key scheme, so one table answers lookups for both
        ' sets of regions.
        Me.Add("AB", "Alberta", "AB")
        Me.Add("Alberta", "Alberta", "AB")
        Me.Add("alb", "Alberta", "AB")
        Me.Add("alta", "Alberta", "AB")
        Me.Add("BC", "British Columbia", "BC")
        Me.Add("British Columbia", "British Columbia", "BC")
        Me.Add("cb", "British Columbia", "BC")
        Me.Add("britishcolumbia", "British Columbia", "BC")
        Me.Add("MB", "Manitoba", "MB")
        Me.Add("Manitoba", "Manitoba", "MB")
        Me.Add("man", "Manitoba", "MB")
        Me.Add("NB", "New Brunswick", "NB")
        Me.Add("New Brunswick", "New Brunswick", "NB")
        Me.Add("newbrunswick", "New Brunswick", "NB")
        Me.Add("NL", "Newfoundland and Labrador", "NL")
        Me.Add("Newfoundland and Labrador", "Newfoundland and Labrador", "NL")
        Me.Add("Newfoundland", "Newfoundland and Labrador", "NL")
        Me.Add("newf", "Newfoundland and Labrador", "NL")
        Me.Add("NT", "Northwest Territories", "NT")
        Me.Add("Northwest Territories", "Northwest Territories", "NT")
        Me.Add("north west territories", "Northwest Territories", "NT")
        Me.Add("nwt", "Northwest Territories", "NT")
        ' "TNO" lowercases to "tno", which stays distinct from Tennessee's "tn".
        Me.Add("TNO", "Northwest Territories", "NT")
        Me.Add("NS", "Nova Scotia", "NS")
        Me.Add("Nova Scotia", "Nova Scotia", "NS")
        ' ToLowerInvariant stores this key as "né", so input must carry the accent to reach Nova
        ' Scotia; plain "ne" resolves to Nebraska instead.
        Me.Add("NÉ", "Nova Scotia", "NS")
        Me.Add("NU", "Nunavut", "NU")
        Me.Add("Nunavut", "Nunavut", "NU")
        Me.Add("ON", "Ontario", "ON")
        Me.Add("Ontario", "Ontario", "ON")
        Me.Add("ont", "Ontario", "ON")
        Me.Add("PE", "Prince Edward Island", "PE")
        Me.Add("Prince Edward Island", "Prince Edward Island", "PE")
        Me.Add("pei", "Prince Edward Island", "PE")
        Me.Add("ipe", "Prince Edward Island", "PE")
        ' Stored as "îpé"; the unaccented "ipe" on the line above covers input without accents.
        Me.Add("ÎPÉ", "Prince Edward Island", "PE")
        Me.Add("QC", "Quebec", "QC")
        Me.Add("Quebec", "Quebec", "QC")
        Me.Add("pq", "Quebec", "QC")
        Me.Add("qb", "Quebec", "QC")
        Me.Add("que", "Quebec", "QC")
        Me.Add("SK", "Saskatchewan", "SK")
        Me.Add("Saskatchewan", "Saskatchewan", "SK")
        Me.Add("sask", "Saskatchewan", "SK")
        Me.Add("YT", "Yukon Territory", "YT")
        Me.Add("Yukon Territory", "Yukon Territory", "YT")
        Me.Add("Yukon", "Yukon Territory", "YT")

        ' A further set of province keys, mapped the same way as the matching block for the
        ' states.
        Me.Add("albrt", "Alberta", "AB")
        Me.Add("brtxklmb", "British Columbia", "BC")
        Me.Add("mntb", "Manitoba", "MB")
        Me.Add("nbrnswk", "New Brunswick", "NB")
        Me.Add("nfntlntntlbrtr", "Newfoundland and Labrador", "NL")
        Me.Add("nr0wstrtr", "Northwest Territories", "NT")
        Me.Add("nfskxt", "Nova Scotia", "NS")
        Me.Add("nnft", "Nunavut", "NU")
        Me.Add("ontr", "Ontario", "ON")
        Me.Add("prnstwrtslnt", "Prince Edward Island", "PE")
        Me.Add("kbk", "Quebec", "QC")
        Me.Add("sskxwn", "Saskatchewan", "SK")
        Me.Add("ykntrtr", "Yukon Territory", "YT")

    End Sub

End Class
