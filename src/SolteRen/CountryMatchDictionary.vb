''' <summary>
''' Resolves a country given in many forms to one record: full names in several spellings, two- and
''' three-letter codes, and a set of extra lowercase keys. Each record holds a long name, a
''' two-letter name, a three-letter name and a number. The constructor fills a Hashtable-backed
''' DictionaryBase through the five-argument Add, which lowers every key with the invariant culture.
''' Every key-based getter lowers its argument the same way, so matching ignores letter case but not
''' spaces or punctuation. Callers should test the default ContainsKey property before calling Item
''' or the get getters, because a missing key leaves them with Nothing. ContainsISO instead scans
''' every entry by number.
''' </summary>
Public Class CountryMatchDictionary
    Inherits System.Collections.DictionaryBase
    ''' <summary>
    ''' Stores Item under Key exactly as given, without lowering it. Every lookup below lowers its
    ''' argument first. An entry added here with any upper-case letter in Key is therefore
    ''' enumerable, and ContainsISO can find it, but ContainsKey, Item and the get getters never
    ''' can. Dictionary.Add on the underlying Hashtable throws when Key is Nothing or is already
    ''' present.
    ''' </summary>
    Public Sub Add(ByVal Key As String, ByVal Item As SingleCountry)
        Dictionary.Add(Key, Item)
    End Sub
    ''' <summary>
    ''' Builds a fresh SingleCountry on each call, so the aliases of one country are separate
    ''' objects with equal fields rather than one shared instance. The record's Key field and the
    ''' dictionary key are the same lowered string, so the two always agree. Example: Add("AF",
    ''' "Afghanistan", "AF", "AFG", 4) stores key "af" with TwoCharacterName "AF".
    ''' </summary>
    Public Sub Add(ByVal Key As String, ByVal LongName As String, ByVal TwoCharName As String, ByVal ThreeCharName As String, ByVal ISOCode As Integer)
        Dim ObjCountry As New SingleCountry
        ' ToLowerInvariant ignores the current culture. Stored keys and lookup arguments only
        ' agree when both are lowered the same way, so both use the invariant culture and
        ' "INT" reaches the hand-lowered key "int" under every culture.
        ObjCountry.Key = Key.ToLowerInvariant
        ' The name fields are stored exactly as passed, with no trimming or case change. A
        ' trailing space, as in the Zimbabwe and one Antigua record, comes back unchanged from
        ' getLongName, and a mixed-case long name such as "Hrvatska" keeps its case.
        ObjCountry.LongName = LongName
        ObjCountry.TwoCharacterName = TwoCharName
        ObjCountry.ThreeCharacterName = ThreeCharName
        ' The number is kept as an Integer. Only getISONumber turns it into text, and ContainsISO
        ' compares it numerically.
        ObjCountry.ISONumber = ISOCode
        ' Throws ArgumentException if an earlier call already used a key that lowers to the same
        ' string, for instance "US" and then "us". Because the constructor adds every entry
        ' through here, one such repeat anywhere in its list makes construction fail. A new alias
        ' must therefore differ, in lowered form, from every key already listed.
        Dictionary.Add(ObjCountry.Key, ObjCountry)
    End Sub
    ''' <summary>
    ''' Default property, so obj("USA") yields a Boolean rather than the record; indexing the
    ''' collection without naming a member tests membership. The Hashtable compares string keys with
    ''' its default, case-sensitive equality. Lowering the argument is what lets "USA", "usa" and
    ''' "Usa" all match the stored "usa". A Nothing argument throws NullReferenceException at
    ''' ToLowerInvariant before the table is consulted.
    ''' </summary>
    Default Public ReadOnly Property ContainsKey(ByVal key As String) As Boolean
        Get
            ' Only letter case is normalised. Spaces, periods and hyphens must match exactly, so
            ' "United States " with a trailing space returns False.
            Return Dictionary.Contains(key.ToLowerInvariant)
        End Get
    End Property
    'Adding ISO code with existing Capabilities
    Public ReadOnly Property ContainsISO(ByVal val As Integer) As String
        Get
            Dim returnVal As String = ""
            ' This is a linear pass over every entry, so its cost grows with the number of keys
            ' rather than being one hash probe. Hashtable enumeration order is unspecified. When
            ' several records share a number, which one is reached first is not fixed by the order
            ' of the Add calls.
            For Each i As DictionaryEntry In Dictionary
                ' The cast assumes each value is a SingleCountry. A value stored as Nothing
                ' through the first Add would throw NullReferenceException on the ISONumber
                ' access.
                If (CType(i.Value, SingleCountry).ISONumber = val) Then
                    returnVal = CType(i.Value, SingleCountry).TwoCharacterName.ToString
                    ' Ends the scan at the first hit, so other records with the same number are
                    ' never examined.
                    Exit For
                End If
            Next
            ' The empty string is the only not-found signal, so callers tell a miss from a hit by
            ' comparing with "".
            Return returnVal
        End Get
    End Property
    ''' <summary>
    ''' Returns the whole record for a key given in any letter case. An absent key yields Nothing
    ''' rather than an exception: the Hashtable indexer returns null for a missing key and CType
    ''' passes Nothing through. Callers must test the result or call ContainsKey first.
    ''' </summary>
    Public ReadOnly Property Item(ByVal Key As String) As SingleCountry
        Get
            Return CType(Dictionary.Item(Key.ToLowerInvariant), SingleCountry)
        End Get
    End Property
    ''' <summary>
    ''' Unlike Item, dereferences the looked-up record directly, so an unknown key throws
    ''' NullReferenceException instead of returning Nothing. Example: get3CharName("Deutschland")
    ''' lowers to "deutschland", reaches a record holding Germany's fields, and returns "DEU".
    ''' </summary>
    Public ReadOnly Property get3CharName(ByVal Key As String) As String
        Get
            Return CType(Dictionary.Item(Key.ToLowerInvariant), SingleCountry).ThreeCharacterName
        End Get
    End Property
    ''' <summary>
    ''' Same lookup as get3CharName, returning the two-letter field instead. Example:
    ''' get2CharName("UK") returns "GB", because the "uk" alias stores GB as its two-letter name. An
    ''' unknown key throws NullReferenceException here as well.
    ''' </summary>
    Public ReadOnly Property get2CharName(ByVal Key As String) As String
        Get
            Return CType(Dictionary.Item(Key.ToLowerInvariant), SingleCountry).TwoCharacterName
        End Get
    End Property
    ''' <summary>
    ''' Converts the number with Integer.ToString and no padding. Afghanistan's 4 therefore comes
    ''' back as "4", not a three-digit form, while Aruba's 533 comes back as "533". Callers needing
    ''' a fixed width must pad the text themselves. An unknown key throws NullReferenceException.
    ''' </summary>
    Public ReadOnly Property getISONumber(ByVal Key As String) As String
        Get
            Return CType(Dictionary.Item(Key.ToLowerInvariant), SingleCountry).ISONumber.ToString
        End Get
    End Property
    ''' <summary>
    ''' Returns the long name stored with the alias that matched, and aliases of one country do not
    ''' always agree. Example: getLongName("bosnia") returns "Bosnia" but getLongName("ba") returns
    ''' "Herzegowina", although both records hold BA, BIH and 70.
    ''' </summary>
    Public ReadOnly Property getLongName(ByVal Key As String) As String
        Get
            Return CType(Dictionary.Item(Key.ToLowerInvariant), SingleCountry).LongName
        End Get
    End Property
#Region "Constructor"
    ''' <summary>
    ''' Each instance builds its own Hashtable of hundreds of separate SingleCountry objects, so
    ''' every construction repeats all of this work. The table is complete only after the last call
    ''' below returns.
    ''' </summary>
    Sub New()
        ' Reset the dictionary.
        Dictionary.Clear()
        ' Most countries get three entries: the upper-case name, the two-letter name and the
        ' three-letter name, each as its own key with identical record fields. This line stores
        ' "afghanistan". A lookup of "AFG", "af" or "Afghanistan" reaches a record with the same
        ' values.
        Add("AFGHANISTAN", "Afghanistan", "AF", "AFG", 4) 'expanded 4/23/2010
        Add("AF", "Afghanistan", "AF", "AFG", 4)
        Add("AFG", "Afghanistan", "AF", "AFG", 4)
        Add("ALBANIA", "Albania", "AL", "ALB", 8) 'expanded 4/23/2010
        Add("AL", "Albania", "AL", "ALB", 8)
        Add("ALB", "Albania", "AL", "ALB", 8)
        Add("ALGERIA", "Algeria", "DZ", "DZA", 12) 'expanded 4/23/2010
        Add("DZ", "Algeria", "DZ", "DZA", 12)
        Add("DZA", "Algeria", "DZ", "DZA", 12)
        Add("AMERICAN SAMOA", "American Samoa", "AS", "ASM", 16) 'expanded 4/23/2010
        Add("AS", "American Samoa", "AS", "ASM", 16)
        Add("ASM", "American Samoa", "AS", "ASM", 16)
        Add("ANDORRA", "Andorra", "AD", "AND", 20) 'expanded 4/23/2010
        Add("AD", "Andorra", "AD", "AND", 20)
        Add("AND", "Andorra", "AD", "AND", 20)
        Add("ANGOLA", "Angola", "AO", "AGO", 24) 'expanded 4/23/2010
        Add("AO", "Angola", "AO", "AGO", 24)
        Add("AGO", "Angola", "AO", "AGO", 24)
        Add("ANGUILLA", "Anguilla", "AI", "AIA", 660) 'expanded 4/23/2010
        Add("AI", "Anguilla", "AI", "AIA", 660)
        Add("AIA", "Anguilla", "AI", "AIA", 660)
        Add("ANTARCTICA", "Antarctica", "AQ", "ATA", 10) 'expanded 4/23/2010
        Add("AQ", "Antarctica", "AQ", "ATA", 10)
        Add("ATA", "Antarctica", "AQ", "ATA", 10)
        ' Antigua and Barbuda is reachable through "ANTIGUA", "AG", "ATG", "ANTIGUA AND BARBUDA"
        ' and, further down, "BARBUDA". All five store AG, ATG and 28 with the long name "Antigua
        ' and Barbuda", so every getter returns the same values for any of them.
        Add("ANTIGUA", "Antigua and Barbuda", "AG", "ATG", 28) 'expanded 4/23/2010
        Add("AG", "Antigua and Barbuda", "AG", "ATG", 28)
        Add("ATG", "Antigua and Barbuda", "AG", "ATG", 28)
        Add("ANTIGUA AND BARBUDA", "Antigua and Barbuda", "AG", "ATG", 28) 'expanded 11/7/2010
        Add("ARGENTINA", "Argentina", "AR", "ARG", 32) 'expanded 4/23/2010
        Add("AR", "Argentina", "AR", "ARG", 32)
        Add("ARG", "Argentina", "AR", "ARG", 32)
        Add("ARMENIA", "Armenia", "AM", "ARM", 51) 'expanded 4/23/2010
        Add("AM", "Armenia", "AM", "ARM", 51)
        Add("ARM", "Armenia", "AM", "ARM", 51)
        Add("ARUBA", "Aruba", "AW", "ABW", 533) 'expanded 4/23/2010
        Add("AW", "Aruba", "AW", "ABW", 533)
        Add("ABW", "Aruba", "AW", "ABW", 533)
        Add("AUSTRALIA", "Australia", "AU", "AUS", 36)
        Add("AU", "Australia", "AU", "AUS", 36)
        Add("AUS", "Australia", "AU", "AUS", 36)
        Add("AUSTRIA", "Austria", "AT", "AUT", 40) 'expanded 4/23/2010
        Add("AT", "Austria", "AT", "AUT", 40)
        Add("AUT", "Austria", "AT", "AUT", 40)
        Add("AZERBAIJAN", "Azerbaijan", "AZ", "AZE", 31) 'expanded 4/23/2010
        Add("AZ", "Azerbaijan", "AZ", "AZE", 31)
        Add("AZE", "Azerbaijan", "AZ", "AZE", 31)
        Add("BAHAMAS", "Bahamas", "BS", "BHS", 44) 'expanded 4/23/2010
        Add("BS", "Bahamas", "BS", "BHS", 44)
        Add("BHS", "Bahamas", "BS", "BHS", 44)
        Add("BAHRAIN", "Bahrain", "BH", "BHR", 48) 'expanded 4/23/2010
        Add("BH", "Bahrain", "BH", "BHR", 48)
        Add("BHR", "Bahrain", "BH", "BHR", 48)
        Add("BANGLADESH", "Bangladesh", "BD", "BGD", 50) 'expanded 4/23/2010
        Add("BD", "Bangladesh", "BD", "BGD", 50)
        Add("BGD", "Bangladesh", "BD", "BGD", 50)
        Add("BARBADOS", "Barbados", "BB", "BRB", 52) 'expanded 4/23/2010
        Add("BB", "Barbados", "BB", "BRB", 52)
        Add("BRB", "Barbados", "BB", "BRB", 52)
        ' Out of alphabetical position, which has no effect, since the Hashtable keeps no
        ' insertion order. The only requirement is that "barbuda" differ from every other lowered
        ' key.
        Add("BARBUDA", "Antigua and Barbuda", "AG", "ATG", 28) 'expanded 11/7/2010
        Add("BELARUS", "Belarus", "BY", "BLR", 112) 'expanded 4/23/2010
        Add("BY", "Belarus", "BY", "BLR", 112)
        Add("BLR", "Belarus", "BY", "BLR", 112)
        Add("BELGIUM", "Belgium", "BE", "BEL", 56) 'expanded 4/23/2010
        Add("BE", "Belgium", "BE", "BEL", 56)
        Add("BEL", "Belgium", "BE", "BEL", 56)
        Add("BELIZE", "Belize", "BZ", "BLZ", 84) 'expanded 4/23/2010
        Add("BZ", "Belize", "BZ", "BLZ", 84)
        Add("BLZ", "Belize", "BZ", "BLZ", 84)
        Add("BENIN", "Benin", "BJ", "BEN", 204)
        Add("BJ", "Benin", "BJ", "BEN", 204)
        Add("BEN", "Benin", "BJ", "BEN", 204)
        Add("BERMUDA", "Bermuda", "BM", "BMU", 60) 'expanded 4/23/2010
        Add("BM", "Bermuda", "BM", "BMU", 60)
        Add("BMU", "Bermuda", "BM", "BMU", 60)
        Add("BHUTAN", "Bhutan", "BT", "BTN", 64) 'expanded 4/23/2010
        Add("BT", "Bhutan", "BT", "BTN", 64)
        Add("BTN", "Bhutan", "BT", "BTN", 64)
        Add("BOLIVIA", "Bolivia", "BO", "BOL", 68) 'expanded 4/23/2010
        Add("BO", "Bolivia", "BO", "BOL", 68)
        Add("BOL", "Bolivia", "BO", "BOL", 68)
        ' "HERZEGOWINA", "BA" and "BIH" carry the long name "Herzegowina", while "BOSNIA" below
        ' has its own record named "Bosnia". The two-letter, three-letter and number getters agree
        ' for all four keys, and only getLongName tells them apart.
        Add("HERZEGOWINA", "Herzegowina", "BA", "BIH", 70) 'expanded 4/23/2010
        Add("BA", "Herzegowina", "BA", "BIH", 70)
        Add("BIH", "Herzegowina", "BA", "BIH", 70)
        Add("BOSNIA", "Bosnia", "BA", "BIH", 70)
        Add("BOTSWANA", "Botswana", "BW", "BWA", 72) 'expanded 4/23/2010
        Add("BW", "Botswana", "BW", "BWA", 72)
        Add("BWA", "Botswana", "BW", "BWA", 72)
        Add("BOUVET ISLAND", "Bouvet Island", "BV", "BVT", 74) 'expanded 4/23/2010
        Add("BV", "Bouvet Island", "BV", "BVT", 74)
        Add("BVT", "Bouvet Island", "BV", "BVT", 74)
        Add("BRAZIL", "Brazil", "BR", "BRA", 76) 'expanded 4/23/2010
        Add("BR", "Brazil", "BR", "BRA", 76)
        Add("BRA", "Brazil", "BR", "BRA", 76)
        Add("BRITISH INDIAN OCEAN TERRITORY", "British Indian Ocean Territory", "IO", "IOT", 86) 'expanded 4/23/2010
        Add("IO", "British Indian Ocean Territory", "IO", "IOT", 86)
        Add("IOT", "British Indian Ocean Territory", "IO", "IOT", 86)
        Add("BRUNEI DARUSSALAM", "Brunei Darussalam", "BN", "BRN", 96) 'expanded 4/23/2010
        Add("BN", "Brunei Darussalam", "BN", "BRN", 96)
        Add("BRN", "Brunei Darussalam", "BN", "BRN", 96)
        Add("BULGARIA", "Bulgaria", "BG", "BGR", 100) 'expanded 4/23/2010
        Add("BG", "Bulgaria", "BG", "BGR", 100)
        Add("BGR", "Bulgaria", "BG", "BGR", 100)
        Add("BURKINA FASO", "Burkina Faso", "BF", "BFA", 854) 'expanded 4/23/2010
        Add("BF", "Burkina Faso", "BF", "BFA", 854)
        Add("BFA", "Burkina Faso", "BF", "BFA", 854)
        Add("BURUNDI", "Burundi", "BI", "BDI", 108) 'expanded 4/23/2010
        Add("BI", "Burundi", "BI", "BDI", 108)
        Add("BDI", "Burundi", "BI", "BDI", 108)
        Add("CAMBODIA", "Cambodia", "KH", "KHM", 116) 'expanded 4/23/2010
        Add("KH", "Cambodia", "KH", "KHM", 116)
        Add("KHM", "Cambodia", "KH", "KHM", 116)
        Add("CAMEROON", "Cameroon", "CM", "CMR", 120) 'expanded 4/23/2010
        Add("CM", "Cameroon", "CM", "CMR", 120)
        Add("CMR", "Cameroon", "CM", "CMR", 120)
        Add("CANADA", "Canada", "CA", "CAN", 124)
        Add("CA", "Canada", "CA", "CAN", 124)
        Add("CAN", "Canada", "CA", "CAN", 124)
        ' Five keys reach the Curacao fields. ToLowerInvariant turns "CURAÇAO" into "curaçao", so
        ' input written with the cedilla in either case matches, and "CURACAO" covers the plain
        ' letter. "CURAAO" is a distinct key, so input in which that letter is missing entirely
        ' also resolves to CW, CUW and 531.
        Add("CURACAO", "Curacao", "CW", "CUW", 531) 'expanded 01/30/2018
        Add("CURAÇAO", "Curacao", "CW", "CUW", 531)
        Add("CURAAO", "Curacao", "CW", "CUW", 531)
        Add("CW", "Curacao", "CW", "CUW", 531)
        Add("CUW", "Curacao", "CW", "CUW", 531)
        Add("CAPE VERDE", "Cape Verde", "CV", "CPV", 132) 'expanded 4/23/2010
        Add("CV", "Cape Verde", "CV", "CPV", 132)
        Add("CPV", "Cape Verde", "CV", "CPV", 132)
        Add("CAYMAN ISLANDS", "Cayman Islands", "KY", "CYM", 136) 'expanded 4/23/2010
        Add("KY", "Cayman Islands", "KY", "CYM", 136)
        Add("CYM", "Cayman Islands", "KY", "CYM", 136)
        Add("CENTRAL AFRICAN REPUBLIC", "Central African Republic", "CF", "CAF", 140) 'expanded 4/23/2010
        Add("CF", "Central African Republic", "CF", "CAF", 140)
        Add("CAF", "Central African Republic", "CF", "CAF", 140)
        Add("CHAD", "Chad", "TD", "TCD", 148) 'expanded 4/23/2010
        Add("TD", "Chad", "TD", "TCD", 148)
        Add("TCD", "Chad", "TD", "TCD", 148)
        Add("CHILE", "Chile", "CL", "CHL", 152)
        Add("CL", "Chile", "CL", "CHL", 152)
        Add("CHL", "Chile", "CL", "CHL", 152)
        Add("CHINA", "China", "CN", "CHN", 156)
        Add("CN", "China", "CN", "CHN", 156)
        Add("CHN", "China", "CN", "CHN", 156)
        Add("CHRISTMAS ISLAND", "Christmas Island", "CX", "CXR", 162) 'expanded 4/23/2010
        Add("CX", "Christmas Island", "CX", "CXR", 162)
        Add("CXR", "Christmas Island", "CX", "CXR", 162)
        ' "KEELING ISLANDS" stores the long name "Keeling Islands", while "CC", "CCK" and "COCOS
        ' ISLANDS" store "Cocos Islands". All four share CC, CCK and 166, so getLongName depends
        ' on which alias the caller used.
        Add("KEELING ISLANDS", "Keeling Islands", "CC", "CCK", 166) 'expanded 4/23/2010
        Add("CC", "Cocos Islands", "CC", "CCK", 166)
        Add("CCK", "Cocos Islands", "CC", "CCK", 166)
        Add("COCOS ISLANDS", "Cocos Islands", "CC", "CCK", 166)
        Add("COLOMBIA", "Colombia", "CO", "COL", 170) 'expanded 4/23/2010
        Add("CO", "Colombia", "CO", "COL", 170)
        Add("COL", "Colombia", "CO", "COL", 170)
        Add("COMOROS", "Comoros", "KM", "COM", 174) 'expanded 4/23/2010
        Add("KM", "Comoros", "KM", "COM", 174)
        Add("COM", "Comoros", "KM", "COM", 174)
        Add("CONGO", "Congo", "CG", "COG", 178) 'expanded 4/23/2010
        Add("CG", "Congo", "CG", "COG", 178)
        Add("COG", "Congo", "CG", "COG", 178)
        ' The key keeps its comma and spaces after lowering, so "Congo, The DRC" matches but
        ' "Congo the DRC" or "CONGO,THE DRC" does not. The long name keeps the capitalisation
        ' passed here, "Congo, the Drc".
        Add("CONGO, THE DRC", "Congo, the Drc", "CD", "COD", 180) 'expanded 4/23/2010
        Add("CD", "Congo, the Drc", "CD", "COD", 180)
        Add("COD", "Congo, the Drc", "CD", "COD", 180)
        Add("COOK ISLANDS", "Cook Islands", "CK", "COK", 184) 'expanded 4/23/2010
        Add("CK", "Cook Islands", "CK", "COK", 184)
        Add("COK", "Cook Islands", "CK", "COK", 184)
        Add("COSTA RICA", "Costa Rica", "CR", "CRI", 188) 'expanded 4/23/2010
        Add("CR", "Costa Rica", "CR", "CRI", 188)
        Add("CRI", "Costa Rica", "CR", "CRI", 188)
        ' The key holds a straight apostrophe. Input using a typographic apostrophe lowers to a
        ' different string and finds nothing.
        Add("COTE D'IVOIRE", "Cote D'Ivoire", "CI", "CIV", 384) 'expanded 4/23/2010
        Add("CI", "Cote D'Ivoire", "CI", "CIV", 384)
        Add("CIV", "Cote D'Ivoire", "CI", "CIV", 384)
        Add("CROATIA", "Croatia", "HR", "HRV", 191) 'expanded 4/23/2010
        Add("HR", "Croatia", "HR", "HRV", 191)
        Add("HRV", "Croatia", "HR", "HRV", 191)
        ' Passed in mixed case, unlike its neighbours. Add still stores the key as "hrvatska", so
        ' it behaves like every other alias, while the long name keeps "Hrvatska" as written.
        Add("Hrvatska", "Hrvatska", "HR", "HRV", 191)
        Add("CUBA", "Cuba", "CU", "CUB", 192) 'expanded 4/23/2010
        Add("CU", "Cuba", "CU", "CUB", 192)
        Add("CUB", "Cuba", "CU", "CUB", 192)
        Add("CYPRUS", "Cyprus", "CY", "CYP", 196) 'expanded 4/23/2010
        Add("CY", "Cyprus", "CY", "CYP", 196)
        Add("CYP", "Cyprus", "CY", "CYP", 196)
        Add("CZECH REPUBLIC", "Czech Republic", "CZ", "CZE", 203) 'expanded 4/23/2010
        Add("CZ", "Czech Republic", "CZ", "CZE", 203)
        Add("CZE", "Czech Republic", "CZ", "CZE", 203)
        Add("DENMARK", "Denmark", "DK", "DNK", 208) 'expanded 4/23/2010
        ' Stores Germany's fields under "deutschland" with the long name "Germany". Unlike aliases
        ' such as "BURMA" or "RUSSIA", this one does not carry its own spelling as its long name.
        Add("DEUTSCHLAND", "Germany", "DE", "DEU", 276) 'expanded 4/23/2010
        Add("DK", "Denmark", "DK", "DNK", 208)
        Add("DNK", "Denmark", "DK", "DNK", 208)
        Add("DJIBOUTI", "Djibouti", "DJ", "DJI", 262) 'expanded 4/23/2010
        Add("DJ", "Djibouti", "DJ", "DJI", 262)
        Add("DJI", "Djibouti", "DJ", "DJI", 262)
        Add("DOMINICA", "Dominica", "DM", "DMA", 212) 'expanded 4/23/2010
        Add("DM", "Dominica", "DM", "DMA", 212)
        Add("DMA", "Dominica", "DM", "DMA", 212)
        Add("DOMINICAN REPUBLIC", "Dominican Republic", "DO", "DOM", 214) 'expanded 4/23/2010
        Add("DO", "Dominican Republic", "DO", "DOM", 214)
        Add("DOM", "Dominican Republic", "DO", "DOM", 214)
        Add("EAST TIMOR", "East Timor", "TP", "TMP", 626) 'expanded 4/23/2010
        Add("TP", "East Timor", "TP", "TMP", 626)
        Add("TMP", "East Timor", "TP", "TMP", 626)
        Add("ECUADOR", "Ecuador", "EC", "ECU", 218) 'expanded 4/23/2010
        Add("EC", "Ecuador", "EC", "ECU", 218)
        Add("ECU", "Ecuador", "EC", "ECU", 218)
        Add("EGYPT", "Egypt", "EG", "EGY", 818) 'expanded 4/23/2010
        Add("EG", "Egypt", "EG", "EGY", 818)
        Add("EGY", "Egypt", "EG", "EGY", 818)
        Add("EL SALVADOR", "El Salvador", "SV", "SLV", 222) 'expanded 4/23/2010
        Add("SV", "El Salvador", "SV", "SLV", 222)
        Add("SLV", "El Salvador", "SV", "SLV", 222)
        Add("EQUATORIAL GUINEA", "Equatorial Guinea", "GQ", "GNQ", 226) 'expanded 4/23/2010
        Add("GQ", "Equatorial Guinea", "GQ", "GNQ", 226)
        Add("GNQ", "Equatorial Guinea", "GQ", "GNQ", 226)
        Add("ERITREA", "Eritrea", "ER", "ERI", 232)  'expanded 4/23/2010
        Add("ER", "Eritrea", "ER", "ERI", 232)
        Add("ERI", "Eritrea", "ER", "ERI", 232)
        Add("ESTONIA", "Estonia", "EE", "EST", 233) 'expanded 4/23/2010
        Add("EE", "Estonia", "EE", "EST", 233)
        Add("EST", "Estonia", "EE", "EST", 233)
        Add("ETHIOPIA", "Ethiopia", "ET", "ETH", 231) 'expanded 4/23/2010
        Add("ET", "Ethiopia", "ET", "ETH", 231)
        Add("ETH", "Ethiopia", "ET", "ETH", 231)
        ' "MALVINAS", three lines down, shares FK, FLK and 238 with these three keys but stores
        ' its own long name "Malvinas".
        Add("FALKLAND ISLANDS", "Falkland Islands", "FK", "FLK", 238) 'expanded 4/23/2010
        Add("FK", "Falkland Islands", "FK", "FLK", 238)
        Add("FLK", "Falkland Islands", "FK", "FLK", 238)
        Add("MALVINAS", "Malvinas", "FK", "FLK", 238)
        Add("FAROE ISLANDS", "Faroe Islands", "FO", "FRO", 234) 'expanded 4/23/2010
        Add("FO", "Faroe Islands", "FO", "FRO", 234)
        Add("FRO", "Faroe Islands", "FO", "FRO", 234)
        Add("FIJI", "Fiji", "FJ", "FJI", 242) 'expanded 4/23/2010
        Add("FJ", "Fiji", "FJ", "FJI", 242)
        Add("FJI", "Fiji", "FJ", "FJI", 242)
        Add("FINLAND", "Finland", "FI", "FIN", 246) 'expanded 4/23/2010
        Add("FI", "Finland", "FI", "FIN", 246)
        Add("FIN", "Finland", "FI", "FIN", 246)
        Add("FRANCE", "France", "FR", "FRA", 250)
        Add("FR", "France", "FR", "FRA", 250)
        Add("FRA", "France", "FR", "FRA", 250)
        ' A record separate from France's, with its own FX, FXX and 249. A lookup of "FX" and a
        ' lookup of "FR" therefore return different values from every getter.
        Add("FRANCE, METROPOLITAN", "France, Metropolitan", "FX", "FXX", 249) 'expanded 4/23/2010
        Add("FX", "France, Metropolitan", "FX", "FXX", 249)
        Add("FXX", "France, Metropolitan", "FX", "FXX", 249)
        Add("FRENCH GUIANA", "French Guiana", "GF", "GUF", 254) 'expanded 4/23/2010
        Add("GF", "French Guiana", "GF", "GUF", 254)
        Add("GUF", "French Guiana", "GF", "GUF", 254)
        Add("FRENCH POLYNESIA", "French Polynesia", "PF", "PYF", 258) 'expanded 4/23/2010
        Add("PF", "French Polynesia", "PF", "PYF", 258)
        Add("PYF", "French Polynesia", "PF", "PYF", 258)
        Add("FRENCH SOUTHERN TERRITORIES", "French Southern Territories", "TF", "ATF", 260) 'expanded 4/23/2010
        Add("TF", "French Southern Territories", "TF", "ATF", 260)
        Add("ATF", "French Southern Territories", "TF", "ATF", 260)
        Add("GABON", "Gabon", "GA", "GAB", 266) 'expanded 4/23/2010
        Add("GA", "Gabon", "GA", "GAB", 266)
        Add("GAB", "Gabon", "GA", "GAB", 266)
        Add("GAMBIA", "Gambia", "GM", "GMB", 270) 'expanded 4/23/2010
        Add("GM", "Gambia", "GM", "GMB", 270)
        Add("GMB", "Gambia", "GM", "GMB", 270)
        Add("GEORGIA", "Georgia", "GE", "GEO", 268) 'expanded 4/23/2010
        Add("GE", "Georgia", "GE", "GEO", 268)
        Add("GEO", "Georgia", "GE", "GEO", 268)
        Add("GERMANY", "Germany", "DE", "DEU", 276) 'expanded 4/23/2010
        Add("DE", "Germany", "DE", "DEU", 276)
        Add("DEU", "Germany", "DE", "DEU", 276)
        Add("GHANA", "Ghana", "GH", "GHA", 288) 'expanded 4/23/2010
        Add("GH", "Ghana", "GH", "GHA", 288)
        Add("GHA", "Ghana", "GH", "GHA", 288)
        Add("GIBRALTAR", "Gibraltar", "GI", "GIB", 292) 'expanded 4/23/2010
        Add("GI", "Gibraltar", "GI", "GIB", 292)
        Add("GIB", "Gibraltar", "GI", "GIB", 292)
        Add("GREECE", "Greece", "GR", "GRC", 300) 'expanded 4/23/2010
        Add("GR", "Greece", "GR", "GRC", 300)
        Add("GRC", "Greece", "GR", "GRC", 300)
        Add("GREENLAND", "Greenland", "GL", "GRL", 304) 'expanded 4/23/2010
        Add("GL", "Greenland", "GL", "GRL", 304)
        Add("GRL", "Greenland", "GL", "GRL", 304)
        Add("GRENADA", "Grenada", "GD", "GRD", 308) 'expanded 4/23/2010
        Add("GD", "Grenada", "GD", "GRD", 308)
        Add("GRD", "Grenada", "GD", "GRD", 308)
        Add("GUADELOUPE", "Guadeloupe", "GP", "GLP", 312) 'expanded 4/23/2010
        Add("GP", "Guadeloupe", "GP", "GLP", 312)
        Add("GLP", "Guadeloupe", "GP", "GLP", 312)
        Add("GUAM", "Guam", "GU", "GUM", 316) 'expanded 4/23/2010
        Add("GU", "Guam", "GU", "GUM", 316)
        Add("GUM", "Guam", "GU", "GUM", 316)
        Add("GUATEMALA", "Guatemala", "GT", "GTM", 320) 'expanded 4/23/2010
        Add("GT", "Guatemala", "GT", "GTM", 320)
        Add("GTM", "Guatemala", "GT", "GTM", 320)
        Add("GUINEA", "Guinea", "GN", "GIN", 324) 'expanded 4/23/2010
        Add("GN", "Guinea", "GN", "GIN", 324)
        Add("GIN", "Guinea", "GN", "GIN", 324)
        ' The hyphen is part of the key, so "Guinea Bissau" without it finds nothing.
        Add("GUINEA-BISSAU", "Guinea-Bissau", "GW", "GNB", 624) 'expanded 4/23/2010
        Add("GW", "Guinea-Bissau", "GW", "GNB", 624)
        Add("GNB", "Guinea-Bissau", "GW", "GNB", 624)
        Add("GUYANA", "Guyana", "GY", "GUY", 328) 'expanded 4/23/2010
        Add("GY", "Guyana", "GY", "GUY", 328)
        Add("GUY", "Guyana", "GY", "GUY", 328)
        Add("HAITI", "Haiti", "HT", "HTI", 332) 'expanded 4/23/2010
        Add("HT", "Haiti", "HT", "HTI", 332)
        Add("HTI", "Haiti", "HT", "HTI", 332)
        ' The key spells "MC DONALD" with a space while the long name here reads "McDonald". The
        ' last-but-one entry in this constructor stores "Heard and Mc Donald Islands" for the same
        ' codes, so the long name varies with the alias.
        Add("HEARD AND MC DONALD ISLANDS", "Heard and McDonald Islands", "HM", "HMD", 334) 'expanded 4/23/2010
        Add("HM", "Heard and McDonald Islands", "HM", "HMD", 334)
        Add("HMD", "Heard and McDonald Islands", "HM", "HMD", 334)
        ' Five keys reach VA, VAT and 336, with three different long names: "Holy See" here, then
        ' "Vatican City State" and "Vatican City". "VAT" works both as a key and as the stored
        ' three-letter name.
        Add("HOLY SEE", "Holy See", "VA", "VAT", 336) 'expanded 4/23/2010
        Add("VA", "Holy See", "VA", "VAT", 336)
        Add("VAT", "Holy See", "VA", "VAT", 336)
        Add("VATICAN CITY STATE", "Vatican City State", "VA", "VAT", 336) 'expanded 11/7/2010
        Add("VATICAN CITY", "Vatican City", "VA", "VAT", 336) 'expanded 01/30/2018
        Add("HONDURAS", "Honduras", "HN", "HND", 340)
        Add("HN", "Honduras", "HN", "HND", 340)
        Add("HND", "Honduras", "HN", "HND", 340)
        Add("HONG KONG", "Hong Kong", "HK", "HKG", 344) 'expanded 4/23/2010
        Add("HK", "Hong Kong", "HK", "HKG", 344)
        Add("HKG", "Hong Kong", "HK", "HKG", 344)
        Add("HUNGARY", "Hungary", "HU", "HUN", 348) 'expanded 4/23/2010
        Add("HU", "Hungary", "HU", "HUN", 348)
        Add("HUN", "Hungary", "HU", "HUN", 348)
        Add("ICELAND", "Iceland", "IS", "ISL", 352) 'expanded 4/23/2010
        Add("IS", "Iceland", "IS", "ISL", 352)
        Add("ISL", "Iceland", "IS", "ISL", 352)
        Add("INDIA", "India", "IN", "IND", 356) 'expanded 4/23/2010
        Add("IN", "India", "IN", "IND", 356)
        Add("IND", "India", "IN", "IND", 356)
        Add("INDONESIA", "Indonesia", "ID", "IDN", 360) 'expanded 4/23/2010
        Add("ID", "Indonesia", "ID", "IDN", 360)
        Add("IDN", "Indonesia", "ID", "IDN", 360)
        Add("IRAN", "Iran", "IR", "IRN", 364) 'expanded 4/23/2010
        Add("IR", "Iran", "IR", "IRN", 364)
        Add("IRN", "Iran", "IR", "IRN", 364)
        Add("IRAQ", "Iraq", "IQ", "IRQ", 368) 'expanded 4/23/2010
        Add("IQ", "Iraq", "IQ", "IRQ", 368)
        Add("IRQ", "Iraq", "IQ", "IRQ", 368)
        Add("IRELAND", "Ireland", "IE", "IRL", 372) 'expanded 4/23/2010
        Add("IE", "Ireland", "IE", "IRL", 372)
        Add("IRL", "Ireland", "IE", "IRL", 372)
        Add("ISRAEL", "Israel", "IL", "ISR", 376) 'expanded 4/23/2010
        Add("IL", "Israel", "IL", "ISR", 376)
        Add("ISR", "Israel", "IL", "ISR", 376)
        Add("ITALY", "Italy", "IT", "ITA", 380) 'expanded 4/23/2010
        Add("IT", "Italy", "IT", "ITA", 380)
        Add("ITA", "Italy", "IT", "ITA", 380)
        Add("JAMAICA", "Jamaica", "JM", "JAM", 388) 'expanded 4/23/2010
        Add("JM", "Jamaica", "JM", "JAM", 388)
        Add("JAM", "Jamaica", "JM", "JAM", 388)
        Add("JAPAN", "Japan", "JP", "JPN", 392) 'expanded 4/23/2010
        Add("JP", "Japan", "JP", "JPN", 392)
        Add("JPN", "Japan", "JP", "JPN", 392)
        Add("JORDAN", "Jordan", "JO", "JOR", 400) 'expanded 4/23/2010
        Add("JO", "Jordan", "JO", "JOR", 400)
        Add("JOR", "Jordan", "JO", "JOR", 400)
        Add("KAZAKHSTAN", "Kazakhstan", "KZ", "KAZ", 398) 'expanded 4/23/2010
        Add("KZ", "Kazakhstan", "KZ", "KAZ", 398)
        Add("KAZ", "Kazakhstan", "KZ", "KAZ", 398)
        Add("KENYA", "Kenya", "KE", "KEN", 404)
        Add("KE", "Kenya", "KE", "KEN", 404)
        Add("KEN", "Kenya", "KE", "KEN", 404)
        Add("KIRIBATI", "Kiribati", "KI", "KIR", 296) 'expanded 4/23/2010
        Add("KI", "Kiribati", "KI", "KIR", 296)
        Add("KIR", "Kiribati", "KI", "KIR", 296)
        ' Plain "KOREA" stores KP, PRK and 408. "KOREA, REPUBLIC OF" and "REPUBLIC OF KOREA" store
        ' KR, KOR and 410. So get2CharName("Korea") returns "KP", and a caller wanting the other
        ' record must pass one of the longer keys or "KR".
        Add("KOREA", "Korea", "KP", "PRK", 408) 'expanded 4/23/2010
        Add("KP", "Korea", "KP", "PRK", 408)
        Add("PRK", "Korea", "KP", "PRK", 408)
        Add("KOREA, REPUBLIC OF", "Korea, Republic of", "KR", "KOR", 410) 'expanded 4/23/2010
        Add("KR", "Korea, Republic of", "KR", "KOR", 410)
        Add("KOR", "Korea, Republic of", "KR", "KOR", 410)
        Add("REPUBLIC OF KOREA", "Republic of Korea", "KR", "KOR", 410)
        Add("KUWAIT", "Kuwait", "KW", "KWT", 414) 'expanded 4/23/2010
        Add("KW", "Kuwait", "KW", "KWT", 414)
        Add("KWT", "Kuwait", "KW", "KWT", 414)
        Add("KYRGYZSTAN", "Kyrgyzstan", "KG", "KGZ", 417) 'expanded 4/23/2010
        Add("KG", "Kyrgyzstan", "KG", "KGZ", 417)
        Add("KGZ", "Kyrgyzstan", "KG", "KGZ", 417)
        Add("LAOS", "Laos", "LA", "LAO", 418) 'expanded 4/23/2010
        Add("LA", "Laos", "LA", "LAO", 418)
        Add("LAO", "Laos", "LA", "LAO", 418)
        Add("LATVIA", "Latvia", "LV", "LVA", 428) 'expanded 4/23/2010
        Add("LV", "Latvia", "LV", "LVA", 428)
        Add("LVA", "Latvia", "LV", "LVA", 428)
        Add("LEBANON", "Lebanon", "LB", "LBN", 422) 'expanded 4/23/2010
        Add("LB", "Lebanon", "LB", "LBN", 422)
        Add("LBN", "Lebanon", "LB", "LBN", 422)
        Add("LESOTHO", "Lesotho", "LS", "LSO", 426) 'expanded 4/23/2010
        Add("LS", "Lesotho", "LS", "LSO", 426)
        Add("LSO", "Lesotho", "LS", "LSO", 426)
        Add("LIBERIA", "Liberia", "LR", "LBR", 430) 'expanded 4/23/2010
        Add("LR", "Liberia", "LR", "LBR", 430)
        Add("LBR", "Liberia", "LR", "LBR", 430)
        Add("LIBYA", "Libya", "LY", "LBY", 434) 'expanded 4/23/2010
        Add("LY", "Libya", "LY", "LBY", 434)
        Add("LBY", "Libya", "LY", "LBY", 434)
        Add("LIECHTENSTEIN", "Liechtenstein", "LI", "LIE", 438) 'expanded 4/23/2010
        Add("LI", "Liechtenstein", "LI", "LIE", 438)
        Add("LIE", "Liechtenstein", "LI", "LIE", 438)
        Add("LITHUANIA", "Lithuania", "LT", "LTU", 440) 'expanded 4/23/2010
        Add("LT", "Lithuania", "LT", "LTU", 440)
        Add("LTU", "Lithuania", "LT", "LTU", 440)
        Add("LUXEMBOURG", "Luxembourg", "LU", "LUX", 442) 'expanded 4/23/2010
        Add("LU", "Luxembourg", "LU", "LUX", 442)
        Add("LUX", "Luxembourg", "LU", "LUX", 442)
        Add("MACAU", "Macau", "MO", "MAC", 446) 'expanded 4/23/2010
        Add("MO", "Macau", "MO", "MAC", 446)
        Add("MAC", "Macau", "MO", "MAC", 446)
        Add("MACEDONIA", "Macedonia", "MK", "MKD", 807) 'expanded 4/23/2010
        Add("MK", "Macedonia", "MK", "MKD", 807)
        Add("MKD", "Macedonia", "MK", "MKD", 807)
        Add("MADAGASCAR", "Madagascar", "MG", "MDG", 450) 'expanded 4/23/2010
        Add("MG", "Madagascar", "MG", "MDG", 450)
        Add("MDG", "Madagascar", "MG", "MDG", 450)
        Add("MALAWI", "Malawi", "MW", "MWI", 454) 'expanded 4/23/2010
        Add("MW", "Malawi", "MW", "MWI", 454)
        Add("MWI", "Malawi", "MW", "MWI", 454)
        Add("MALAYSIA", "Malaysia", "MY", "MYS", 458) 'expanded 4/23/2010
        Add("MY", "Malaysia", "MY", "MYS", 458)
        Add("MYS", "Malaysia", "MY", "MYS", 458)
        Add("MALDIVES", "Maldives", "MV", "MDV", 462) 'expanded 4/23/2010
        Add("MV", "Maldives", "MV", "MDV", 462)
        Add("MDV", "Maldives", "MV", "MDV", 462)
        Add("MALI", "Mali", "ML", "MLI", 466) 'expanded 4/23/2010
        Add("ML", "Mali", "ML", "MLI", 466)
        Add("MLI", "Mali", "ML", "MLI", 466)
        Add("MALTA", "Malta", "MT", "MLT", 470) 'expanded 4/23/2010
        Add("MT", "Malta", "MT", "MLT", 470)
        Add("MLT", "Malta", "MT", "MLT", 470)
        Add("MARSHALL ISLANDS", "Marshall Islands", "MH", "MHL", 584) 'expanded 4/23/2010
        Add("MH", "Marshall Islands", "MH", "MHL", 584)
        Add("MHL", "Marshall Islands", "MH", "MHL", 584)
        Add("MARTINIQUE", "Martinique", "MQ", "MTQ", 474) 'expanded 4/23/2010
        Add("MQ", "Martinique", "MQ", "MTQ", 474)
        Add("MTQ", "Martinique", "MQ", "MTQ", 474)
        Add("MAURITANIA", "Mauritania", "MR", "MRT", 478) 'expanded 4/23/2010
        Add("MR", "Mauritania", "MR", "MRT", 478)
        Add("MRT", "Mauritania", "MR", "MRT", 478)
        Add("MAURITIUS", "Mauritius", "MU", "MUS", 480) 'expanded 4/23/2010
        Add("MU", "Mauritius", "MU", "MUS", 480)
        Add("MUS", "Mauritius", "MU", "MUS", 480)
        Add("MAYOTTE", "Mayotte", "YT", "MYT", 175) 'expanded 4/23/2010
        Add("YT", "Mayotte", "YT", "MYT", 175)
        Add("MYT", "Mayotte", "YT", "MYT", 175)
        Add("MEXICO", "Mexico", "MX", "MEX", 484)
        Add("MX", "Mexico", "MX", "MEX", 484)
        Add("MEX", "Mexico", "MX", "MEX", 484)
        Add("MICRONESIA", "Micronesia", "FM", "FSM", 583) 'expanded 4/23/2010
        Add("FM", "Micronesia", "FM", "FSM", 583)
        Add("FSM", "Micronesia", "FM", "FSM", 583)
        Add("MOLDOVA", "Moldova", "MD", "MDA", 498) 'expanded 4/23/2010
        Add("MD", "Moldova", "MD", "MDA", 498)
        Add("MDA", "Moldova", "MD", "MDA", 498)
        Add("MONACO", "Monaco", "MC", "MCO", 492) 'expanded 4/23/2010
        Add("MC", "Monaco", "MC", "MCO", 492)
        Add("MCO", "Monaco", "MC", "MCO", 492)
        Add("MONGOLIA", "Mongolia", "MN", "MNG", 496) 'expanded 4/23/2010
        Add("MN", "Mongolia", "MN", "MNG", 496)
        Add("MNG", "Mongolia", "MN", "MNG", 496)
        Add("MONTSERRAT", "Montserrat", "MS", "MSR", 500) 'expanded 4/23/2010
        Add("MS", "Montserrat", "MS", "MSR", 500)
        Add("MSR", "Montserrat", "MS", "MSR", 500)
        Add("MOROCCO", "Morocco", "MA", "MAR", 504) 'expanded 4/23/2010
        Add("MA", "Morocco", "MA", "MAR", 504)
        Add("MAR", "Morocco", "MA", "MAR", 504)
        Add("MOZAMBIQUE", "Mozambique", "MZ", "MOZ", 508) 'expanded 4/23/2010
        Add("MZ", "Mozambique", "MZ", "MOZ", 508)
        Add("MOZ", "Mozambique", "MZ", "MOZ", 508)
        ' "BURMA" shares MM, MMR and 104 with these keys but stores the long name "Burma".
        Add("MYANMAR", "Myanmar", "MM", "MMR", 104) 'expanded 4/23/2010
        Add("MM", "Myanmar", "MM", "MMR", 104)
        Add("MMR", "Myanmar", "MM", "MMR", 104)
        Add("BURMA", "Burma", "MM", "MMR", 104)
        Add("NAMIBIA", "Namibia", "NA", "NAM", 516) 'expanded 4/23/2010
        Add("NA", "Namibia", "NA", "NAM", 516)
        Add("NAM", "Namibia", "NA", "NAM", 516)
        Add("NAURU", "Nauru", "NR", "NRU", 520) 'expanded 4/23/2010
        Add("NR", "Nauru", "NR", "NRU", 520)
        Add("NRU", "Nauru", "NR", "NRU", 520)
        Add("NEPAL", "Nepal", "NP", "NPL", 524) 'expanded 4/23/2010
        Add("NP", "Nepal", "NP", "NPL", 524)
        Add("NPL", "Nepal", "NP", "NPL", 524)
        Add("NETHERLANDS", "Netherlands", "NL", "NLD", 528) 'expanded 4/23/2010
        Add("NL", "Netherlands", "NL", "NLD", 528)
        Add("NLD", "Netherlands", "NL", "NLD", 528)
        ' An extra alias with the article, storing the long name "Netherlands" without it. By
        ' contrast, "THE GRENADINES" further down keeps "The Grenadines" as its long name.
        Add("THE NETHERLANDS", "Netherlands", "NL", "NLD", 528)
        Add("NETHERLANDS ANTILLES", "Netherlands Antilles", "AN", "ANT", 530) 'expanded 4/23/2010
        Add("AN", "Netherlands Antilles", "AN", "ANT", 530)
        Add("ANT", "Netherlands Antilles", "AN", "ANT", 530)
        Add("NEW CALEDONIA", "New Caledonia", "NC", "NCL", 540) 'expanded 4/23/2010
        Add("NC", "New Caledonia", "NC", "NCL", 540)
        Add("NCL", "New Caledonia", "NC", "NCL", 540)
        Add("NEW ZEALAND", "New Zealand", "NZ", "NZL", 554) 'expanded 4/23/2010
        Add("NZ", "New Zealand", "NZ", "NZL", 554)
        Add("NZL", "New Zealand", "NZ", "NZL", 554)
        Add("NICARAGUA", "Nicaragua", "NI", "NIC", 558) 'expanded 4/23/2010
        Add("NI", "Nicaragua", "NI", "NIC", 558)
        Add("NIC", "Nicaragua", "NI", "NIC", 558)
        Add("NIGER", "Niger", "NE", "NER", 562) 'expanded 4/23/2010
        Add("NE", "Niger", "NE", "NER", 562)
        Add("NER", "Niger", "NE", "NER", 562)
        Add("NIGERIA", "Nigeria", "NG", "NGA", 566) 'expanded 4/23/2010
        Add("NG", "Nigeria", "NG", "NGA", 566)
        Add("NGA", "Nigeria", "NG", "NGA", 566)
        Add("NIUE", "Niue", "NU", "NIU", 570) 'expanded 4/23/2010
        Add("NU", "Niue", "NU", "NIU", 570)
        Add("NIU", "Niue", "NU", "NIU", 570)
        Add("NORFOLK ISLAND", "Norfolk Island", "NF", "NFK", 574) 'expanded 4/23/2010
        Add("NF", "Norfolk Island", "NF", "NFK", 574)
        Add("NFK", "Norfolk Island", "NF", "NFK", 574)
        Add("NORTHERN MARIANA ISLANDS", "Northern Mariana Islands", "MP", "MNP", 580) 'expanded 4/23/2010
        Add("MP", "Northern Mariana Islands", "MP", "MNP", 580)
        Add("MNP", "Northern Mariana Islands", "MP", "MNP", 580)
        Add("NORWAY", "Norway", "NO", "NOR", 578) 'expanded 4/23/2010
        Add("NO", "Norway", "NO", "NOR", 578)
        Add("NOR", "Norway", "NO", "NOR", 578)
        Add("OMAN", "Oman", "OM", "OMN", 512) 'expanded 4/23/2010
        Add("OM", "Oman", "OM", "OMN", 512)
        Add("OMN", "Oman", "OM", "OMN", 512)
        Add("PAKISTAN", "Pakistan", "PK", "PAK", 586) 'expanded 4/23/2010
        Add("PK", "Pakistan", "PK", "PAK", 586)
        Add("PAK", "Pakistan", "PK", "PAK", 586)
        Add("PALAU", "Palau", "PW", "PLW", 585) 'expanded 4/23/2010
        Add("PW", "Palau", "PW", "PLW", 585)
        Add("PLW", "Palau", "PW", "PLW", 585)
        Add("PANAMA", "Panama", "PA", "PAN", 591) 'expanded 4/23/2010
        Add("PA", "Panama", "PA", "PAN", 591)
        Add("PAN", "Panama", "PA", "PAN", 591)
        Add("PAPUA NEW GUINEA", "Papua New Guinea", "PG", "PNG", 598) 'expanded 4/23/2010
        Add("PG", "Papua New Guinea", "PG", "PNG", 598)
        Add("PNG", "Papua New Guinea", "PG", "PNG", 598)
        Add("PARAGUAY", "Paraguay", "PY", "PRY", 600) 'expanded 4/23/2010
        Add("PY", "Paraguay", "PY", "PRY", 600)
        Add("PRY", "Paraguay", "PY", "PRY", 600)
        Add("PERU", "Peru", "PE", "PER", 604) 'expanded 4/23/2010
        Add("PE", "Peru", "PE", "PER", 604)
        Add("PER", "Peru", "PE", "PER", 604)
        Add("PHILIPPINES", "Philippines", "PH", "PHL", 608) 'expanded 4/23/2010
        Add("PH", "Philippines", "PH", "PHL", 608)
        Add("PHL", "Philippines", "PH", "PHL", 608)
        Add("PITCAIRN", "Pitcairn", "PN", "PCN", 612) 'expanded 4/23/2010
        Add("PN", "Pitcairn", "PN", "PCN", 612)
        Add("PCN", "Pitcairn", "PN", "PCN", 612)
        Add("POLAND", "Poland", "PL", "POL", 616) 'expanded 4/23/2010
        Add("PL", "Poland", "PL", "POL", 616)
        Add("POL", "Poland", "PL", "POL", 616)
        Add("PORTUGAL", "Portugal", "PT", "PRT", 620) 'expanded 4/23/2010
        Add("PT", "Portugal", "PT", "PRT", 620)
        Add("PRT", "Portugal", "PT", "PRT", 620)
        Add("PUERTO RICO", "Puerto Rico", "PR", "PRI", 630) 'expanded 4/23/2010
        Add("PR", "Puerto Rico", "PR", "PRI", 630)
        Add("PRI", "Puerto Rico", "PR", "PRI", 630)
        Add("QATAR", "Qatar", "QA", "QAT", 634) 'expanded 4/23/2010
        Add("QA", "Qatar", "QA", "QAT", 634)
        Add("QAT", "Qatar", "QA", "QAT", 634)
        Add("REUNION", "Reunion", "RE", "REU", 638) 'expanded 4/23/2010
        Add("RE", "Reunion", "RE", "REU", 638)
        Add("REU", "Reunion", "RE", "REU", 638)
        Add("ROMANIA", "Romania", "RO", "ROM", 642) 'expanded 4/23/2010
        Add("RO", "Romania", "RO", "ROM", 642)
        Add("ROM", "Romania", "RO", "ROM", 642)
        ' "RUSSIA" follows with the same codes but the long name "Russia", so
        ' getLongName("russia") and getLongName("ru") differ.
        Add("RUSSIAN FEDERATION", "Russian Federation", "RU", "RUS", 643) 'expanded 4/23/2010
        Add("RU", "Russian Federation", "RU", "RUS", 643)
        Add("RUS", "Russian Federation", "RU", "RUS", 643)
        Add("RUSSIA", "Russia", "RU", "RUS", 643) 'expanded 4/12/2016
        Add("RWANDA", "Rwanda", "RW", "RWA", 646) 'expanded 4/23/2010
        Add("RW", "Rwanda", "RW", "RWA", 646)
        Add("RWA", "Rwanda", "RW", "RWA", 646)
        ' "NEVIS" shares KN, KNA and 659 with these keys but stores the long name "Nevis".
        Add("SAINT KITTS", "Saint Kitts", "KN", "KNA", 659) 'expanded 4/23/2010
        Add("KN", "Saint Kitts", "KN", "KNA", 659)
        Add("KNA", "Saint Kitts", "KN", "KNA", 659)
        Add("NEVIS", "Nevis", "KN", "KNA", 659) 'expanded 4/23/2010
        Add("SAINT LUCIA", "Saint Lucia", "LC", "LCA", 662) 'expanded 4/23/2010
        Add("LC", "Saint Lucia", "LC", "LCA", 662)
        Add("LCA", "Saint Lucia", "LC", "LCA", 662)
        ' Five keys resolve to VC, VCT and 670: the full name, both codes, "SAINT VINCENT" and
        ' "THE GRENADINES". Each partial name keeps its own long name.
        Add("SAINT VINCENT AND THE GRENADINES", "Saint Vincent and the Grenadines", "VC", "VCT", 670) 'expanded 4/23/2010
        Add("VC", "Saint Vincent and the Grenadines", "VC", "VCT", 670)
        Add("VCT", "Saint Vincent and the Grenadines", "VC", "VCT", 670)
        Add("SAINT VINCENT", "Saint Vincent", "VC", "VCT", 670)
        Add("THE GRENADINES", "The Grenadines", "VC", "VCT", 670)
        Add("SAMOA", "Samoa", "WS", "WSM", 882) 'expanded 4/23/2010
        Add("WS", "Samoa", "WS", "WSM", 882)
        Add("WSM", "Samoa", "WS", "WSM", 882)
        Add("SAN MARINO", "San Marino", "SM", "SMR", 674) 'expanded 4/23/2010
        Add("SM", "San Marino", "SM", "SMR", 674)
        Add("SMR", "San Marino", "SM", "SMR", 674)
        Add("SAO TOME AND PRINCIPE", "Sao Tome and Principe", "ST", "STP", 678) 'expanded 4/23/2010
        Add("ST", "Sao Tome and Principe", "ST", "STP", 678)
        Add("STP", "Sao Tome and Principe", "ST", "STP", 678)
        Add("SAUDI ARABIA", "Saudi Arabia", "SA", "SAU", 682) 'expanded 4/23/2010
        Add("SA", "Saudi Arabia", "SA", "SAU", 682)
        Add("SAU", "Saudi Arabia", "SA", "SAU", 682)
        Add("SENEGAL", "Senegal", "SN", "SEN", 686) 'expanded 4/23/2010
        Add("SN", "Senegal", "SN", "SEN", 686)
        Add("SEN", "Senegal", "SN", "SEN", 686)
        Add("SEYCHELLES", "Seychelles", "SC", "SYC", 690) 'expanded 4/23/2010
        Add("SC", "Seychelles", "SC", "SYC", 690)
        Add("SYC", "Seychelles", "SC", "SYC", 690)
        Add("SIERRA LEONE", "Sierra Leone", "SL", "SLE", 694) 'expanded 4/23/2010
        Add("SL", "Sierra Leone", "SL", "SLE", 694)
        Add("SLE", "Sierra Leone", "SL", "SLE", 694)
        Add("SINGAPORE", "Singapore", "SG", "SGP", 702)  'expanded 4/23/2010
        Add("SG", "Singapore", "SG", "SGP", 702)
        Add("SGP", "Singapore", "SG", "SGP", 702)
        Add("SLOVAKIA", "Slovakia", "SK", "SVK", 703) 'expanded 4/23/2010
        Add("SK", "Slovakia", "SK", "SVK", 703)
        Add("SVK", "Slovakia", "SK", "SVK", 703)
        Add("SLOVENIA", "Slovenia", "SI", "SVN", 705) 'expanded 4/23/2010
        Add("SI", "Slovenia", "SI", "SVN", 705)
        Add("SVN", "Slovenia", "SI", "SVN", 705)
        Add("SOLOMON ISLANDS", "Solomon Islands", "SB", "SLB", 90) 'expanded 4/23/2010
        Add("SB", "Solomon Islands", "SB", "SLB", 90)
        Add("SLB", "Solomon Islands", "SB", "SLB", 90)
        Add("SOMALIA", "Somalia", "SO", "SOM", 706) 'expanded 4/23/2010
        Add("SO", "Somalia", "SO", "SOM", 706)
        Add("SOM", "Somalia", "SO", "SOM", 706)
        Add("SOUTH AFRICA", "South Africa", "ZA", "ZAF", 710) 'expanded 4/23/2010
        Add("ZA", "South Africa", "ZA", "ZAF", 710)
        Add("ZAF", "South Africa", "ZA", "ZAF", 710)
        ' The periods are part of the key, so the input must reproduce "S.S." exactly, apart from
        ' letter case.
        Add("SOUTH GEORGIA AND SOUTH S.S.", "South Georgia and South S.S.", "GS", "SGS", 239) 'expanded 4/23/2010
        Add("GS", "South Georgia and South S.S.", "GS", "SGS", 239)
        Add("SGS", "South Georgia and South S.S.", "GS", "SGS", 239)
        Add("SPAIN", "Spain", "ES", "ESP", 724) 'expanded 4/23/2010
        Add("ES", "Spain", "ES", "ESP", 724)
        Add("ESP", "Spain", "ES", "ESP", 724)
        Add("SRI LANKA", "Sri Lanka", "LK", "LKA", 144) 'expanded 4/23/2010
        Add("LK", "Sri Lanka", "LK", "LKA", 144)
        Add("LKA", "Sri Lanka", "LK", "LKA", 144)
        ' Only the abbreviated "ST. HELENA" form is a key. "St Helena" without the period and
        ' "Saint Helena" lower to other strings and find nothing.
        Add("ST. HELENA", "St. Helena", "SH", "SHN", 654) 'expanded 4/23/2010
        Add("SH", "St. Helena", "SH", "SHN", 654)
        Add("SHN", "St. Helena", "SH", "SHN", 654)
        Add("ST. PIERRE AND MIQUELON", "St. Pierre and Miquelon", "PM", "SPM", 666) 'expanded 4/23/2010
        Add("PM", "St. Pierre and Miquelon", "PM", "SPM", 666)
        Add("SPM", "St. Pierre and Miquelon", "PM", "SPM", 666)
        Add("SUDAN", "Sudan", "SD", "SDN", 736) 'expanded 4/23/2010
        Add("SD", "Sudan", "SD", "SDN", 736)
        Add("SDN", "Sudan", "SD", "SDN", 736)
        Add("SURINAME", "Suriname", "SR", "SUR", 740) 'expanded 4/23/2010
        Add("SR", "Suriname", "SR", "SUR", 740)
        Add("SUR", "Suriname", "SR", "SUR", 740)
        Add("SVALBARD AND JAN MAYEN ISLANDS", "Svalbard and Jan Mayen Islands", "SJ", "SJM", 744) 'expanded 4/23/2010
        Add("SJ", "Svalbard and Jan Mayen Islands", "SJ", "SJM", 744)
        Add("SJM", "Svalbard and Jan Mayen Islands", "SJ", "SJM", 744)
        Add("SWAZILAND", "Swaziland", "SZ", "SWZ", 748) 'expanded 4/23/2010
        Add("SZ", "Swaziland", "SZ", "SWZ", 748)
        Add("SWZ", "Swaziland", "SZ", "SWZ", 748)
        Add("SWEDEN", "Sweden", "SE", "SWE", 752) 'expanded 4/23/2010
        Add("SE", "Sweden", "SE", "SWE", 752)
        Add("SWE", "Sweden", "SE", "SWE", 752)
        Add("SWITZERLAND", "Switzerland", "CH", "CHE", 756) 'expanded 4/23/2010
        Add("CH", "Switzerland", "CH", "CHE", 756)
        Add("CHE", "Switzerland", "CH", "CHE", 756)
        Add("SYRIAN ARAB REPUBLIC", "Syrian Arab Republic", "SY", "SYR", 760) 'expanded 4/23/2010
        Add("SY", "Syrian Arab Republic", "SY", "SYR", 760)
        Add("SYR", "Syrian Arab Republic", "SY", "SYR", 760)
        Add("TAIWAN", "Taiwan", "TW", "TWN", 158) 'expanded 4/23/2010
        Add("TW", "Taiwan", "TW", "TWN", 158)
        Add("TWN", "Taiwan", "TW", "TWN", 158)
        Add("TAJIKISTAN", "Tajikistan", "TJ", "TJK", 762) 'expanded 4/23/2010
        Add("TJ", "Tajikistan", "TJ", "TJK", 762)
        Add("TJK", "Tajikistan", "TJ", "TJK", 762)
        Add("TANZANIA", "Tanzania", "TZ", "TZA", 834) 'expanded 4/23/2010
        Add("TZ", "Tanzania", "TZ", "TZA", 834)
        Add("TZA", "Tanzania", "TZ", "TZA", 834)
        Add("THAILAND", "Thailand", "TH", "THA", 764) 'expanded 4/23/2010
        Add("TH", "Thailand", "TH", "THA", 764)
        Add("THA", "Thailand", "TH", "THA", 764)
        Add("TOGO", "Togo", "TG", "TGO", 768) 'expanded 4/23/2010
        Add("TG", "Togo", "TG", "TGO", 768)
        Add("TGO", "Togo", "TG", "TGO", 768)
        Add("TOKELAU", "Tokelau", "TK", "TKL", 772) 'expanded 4/23/2010
        Add("TK", "Tokelau", "TK", "TKL", 772)
        Add("TKL", "Tokelau", "TK", "TKL", 772)
        Add("TONGA", "Tonga", "TO", "TON", 776) 'expanded 4/23/2010
        Add("TO", "Tonga", "TO", "TON", 776)
        Add("TON", "Tonga", "TO", "TON", 776)
        Add("TRINIDAD AND TOBAGO", "Trinidad and Tobago", "TT", "TTO", 780) 'expanded 4/23/2010
        Add("TT", "Trinidad and Tobago", "TT", "TTO", 780)
        Add("TTO", "Trinidad and Tobago", "TT", "TTO", 780)
        Add("TUNISIA", "Tunisia", "TN", "TUN", 788) 'expanded 4/23/2010
        Add("TN", "Tunisia", "TN", "TUN", 788)
        Add("TUN", "Tunisia", "TN", "TUN", 788)
        Add("TURKEY", "Turkey", "TR", "TUR", 792) 'expanded 4/23/2010
        Add("TR", "Turkey", "TR", "TUR", 792)
        Add("TUR", "Turkey", "TR", "TUR", 792)
        Add("TURKMENISTAN", "Turkmenistan", "TM", "TKM", 795) 'expanded 4/23/2010
        Add("TM", "Turkmenistan", "TM", "TKM", 795)
        Add("TKM", "Turkmenistan", "TM", "TKM", 795)
        Add("TURKS AND CAICOS ISLANDS", "Turks and Caicos Islands", "TC", "TCA", 796) 'expanded 4/23/2010
        Add("TC", "Turks and Caicos Islands", "TC", "TCA", 796)
        Add("TCA", "Turks and Caicos Islands", "TC", "TCA", 796)
        Add("TUVALU", "Tuvalu", "TV", "TUV", 798) 'expanded 4/23/2010
        Add("TV", "Tuvalu", "TV", "TUV", 798)
        Add("TUV", "Tuvalu", "TV", "TUV", 798)
        ' Periods again belong to the key. "US Minor Islands" without them does not match.
        Add("U.S. MINOR ISLANDS", "U.S. Minor Islands", "UM", "UMI", 581) 'expanded 9/22/2008
        Add("UM", "U.S. Minor Islands", "UM", "UMI", 581)
        Add("UMI", "U.S. Minor Islands", "UM", "UMI", 581)
        Add("UGANDA", "Uganda", "UG", "UGA", 800) 'expanded 4/23/2010
        Add("UG", "Uganda", "UG", "UGA", 800)
        Add("UGA", "Uganda", "UG", "UGA", 800)
        Add("UKRAINE", "Ukraine", "UA", "UKR", 804) 'expanded 4/23/2010
        Add("UA", "Ukraine", "UA", "UKR", 804)
        Add("UKR", "Ukraine", "UA", "UKR", 804)
        Add("UNITED ARAB EMIRATES", "United Arab Emirates", "AE", "ARE", 784) 'expanded 4/23/2010
        Add("AE", "United Arab Emirates", "AE", "ARE", 784)
        Add("ARE", "United Arab Emirates", "AE", "ARE", 784)
        ' Four keys reach GB, GBR and 826, including "UK", which is neither of the stored codes.
        ' get2CharName("uk") therefore returns "GB", not "UK".
        Add("UNITED KINGDOM", "United Kingdom", "GB", "GBR", 826) 'expanded 4/23/2010
        Add("GB", "United Kingdom", "GB", "GBR", 826)
        Add("GBR", "United Kingdom", "GB", "GBR", 826)
        Add("UK", "United Kingdom", "GB", "GBR", 826)
        ' Four keys share US, USA and 840. "UNITED STATES OF AMERICA" stores the shorter long name
        ' "United States" like the others.
        Add("UNITED STATES", "United States", "US", "USA", 840)
        Add("US", "United States", "US", "USA", 840)
        Add("UNITED STATES OF AMERICA", "United States", "US", "USA", 840) 'expanded 11/7/2010
        Add("USA", "United States", "US", "USA", 840)
        Add("URUGUAY", "Uruguay", "UY", "URY", 858) 'expanded 4/23/2010
        Add("UY", "Uruguay", "UY", "URY", 858)
        Add("URY", "Uruguay", "UY", "URY", 858)
        Add("UZBEKISTAN", "Uzbekistan", "UZ", "UZB", 860) 'expanded 4/23/2010
        Add("UZ", "Uzbekistan", "UZ", "UZB", 860)
        Add("UZB", "Uzbekistan", "UZ", "UZB", 860)
        Add("VANUATU", "Vanuatu", "VU", "VUT", 548) 'expanded 4/23/2010
        Add("VU", "Vanuatu", "VU", "VUT", 548)
        Add("VUT", "Vanuatu", "VU", "VUT", 548)
        Add("VENEZUELA", "Venezuela", "VE", "VEN", 862) 'expanded 4/23/2010
        Add("VE", "Venezuela", "VE", "VEN", 862)
        Add("VEN", "Venezuela", "VE", "VEN", 862)
        Add("VIET NAM", "Viet Nam", "VN", "VNM", 704) 'expanded 4/23/2010
        Add("VN", "Viet Nam", "VN", "VNM", 704)
        Add("VNM", "Viet Nam", "VN", "VNM", 704)
        ' Both word orders, "VIRGIN ISLANDS BRITISH" and "BRITISH VIRGIN ISLANDS", are keys.
        ' Neither carries parentheses, although the stored long name does.
        Add("VIRGIN ISLANDS BRITISH", "Virgin Islands (British)", "VG", "VGB", 92) 'expanded 4/23/2010
        Add("BRITISH VIRGIN ISLANDS", "Virgin Islands (British)", "VG", "VGB", 92)
        Add("VG", "Virgin Islands (British)", "VG", "VGB", 92)
        Add("VGB", "Virgin Islands (British)", "VG", "VGB", 92)
        ' Seven keys cover the U.S. islands: with and without periods, in both word orders, the
        ' two codes and "USVI". All of them store VI, VIR and 850.
        Add("VIRGIN ISLANDS U.S.", "Virgin Islands (U.S.)", "VI", "VIR", 850) 'expanded 4/23/2010
        Add("VIRGIN ISLANDS US", "Virgin Islands (U.S.)", "VI", "VIR", 850)
        Add("U.S. VIRGIN ISLANDS", "Virgin Islands (U.S.)", "VI", "VIR", 850)
        Add("US VIRGIN ISLANDS", "Virgin Islands (U.S.)", "VI", "VIR", 850)
        Add("VI", "Virgin Islands (U.S.)", "VI", "VIR", 850)
        Add("VIR", "Virgin Islands (U.S.)", "VI", "VIR", 850)
        Add("USVI", "Virgin Islands (U.S.)", "VI", "VIR", 850)
        Add("WALLIS AND FUTUNA ISLANDS", "Wallis and Futuna Islands", "WF", "WLF", 876) 'expanded 4/23/2010
        Add("WF", "Wallis and Futuna Islands", "WF", "WLF", 876)
        Add("WLF", "Wallis and Futuna Islands", "WF", "WLF", 876)
        Add("WESTERN SAHARA", "Western Sahara", "EH", "ESH", 732) 'expanded 4/23/2010
        Add("EH", "Western Sahara", "EH", "ESH", 732)
        Add("ESH", "Western Sahara", "EH", "ESH", 732)
        Add("YEMEN", "Yemen", "YE", "YEM", 887) 'expanded 4/23/2010
        Add("YE", "Yemen", "YE", "YEM", 887)
        Add("YEM", "Yemen", "YE", "YEM", 887)
        Add("ZAMBIA", "Zambia", "ZM", "ZMB", 894) 'expanded 4/23/2010
        Add("ZM", "Zambia", "ZM", "ZMB", 894)
        Add("ZMB", "Zambia", "ZM", "ZMB", 894)
        ' The long name ends with a space, so getLongName("zw") returns "Zimbabwe" followed by a
        ' space. A comparison against "Zimbabwe" fails unless the caller trims it.
        Add("ZIMBABWE", "Zimbabwe ", "ZW", "ZWE", 716) 'expanded 4/23/2010
        Add("ZW", "Zimbabwe ", "ZW", "ZWE", 716)
        Add("ZWE", "Zimbabwe ", "ZW", "ZWE", 716)
        ' Keys from here on are passed already in lower case, so ToLowerInvariant leaves them
        ' unchanged, and some of them contain the digit 0. A caller reaches each one only by
        ' supplying these exact characters, in any letter case. Each must still differ from every
        ' other lowered key above, or the constructor throws.
        Add("kmr", "Comoros", "KM", "COM", 174)
        ' Each of these entries repeats the field values of a record listed above; this one stores
        ' the same CG, COG and 178 as "CONGO". A lookup through it returns the same two-letter,
        ' three-letter and number values as that record.
        Add("knk", "Congo", "CG", "COG", 178)
        Add("spr", "Cyprus", "CY", "CYP", 196)
        Add("arb", "Aruba", "AW", "ABW", 533)
        Add("bhm", "Bahamas", "BS", "BHS", 44)
        Add("bls", "Belize", "BZ", "BLZ", 84)
        Add("bnn", "Benin", "BJ", "BEN", 204)
        Add("blf", "Bolivia", "BO", "BOL", 68)
        ' Stores the long name "Bosnia", matching the "BOSNIA" record rather than the
        ' "Herzegowina" one, though both share BA, BIH and 70.
        Add("bsn", "Bosnia", "BA", "BIH", 70)
        Add("knt", "Canada", "CA", "CAN", 124)
        Add("e0p", "Ethiopia", "ET", "ETH", 231)
        Add("kbn", "Gabon", "GA", "GAB", 266)
        Add("kmb", "Gambia", "GM", "GMB", 270)
        Add("jrj", "Georgia", "GE", "GEO", 268)
        Add("krs", "Greece", "GR", "GRC", 300)
        Add("kyn", "Guyana", "GY", "GUY", 328)
        Add("hls", "Holy See", "VA", "VAT", 336)
        ' Already lower case, so the existing comment above Add applies here: it is lowered the
        ' same way as a lookup argument on any culture.
        Add("int", "India", "IN", "IND", 356)
        Add("irk", "Iraq", "IQ", "IRQ", 368)
        Add("itl", "Italy", "IT", "ITA", 380)
        Add("jmk", "Jamaica", "JM", "JAM", 388)
        Add("ltf", "Latvia", "LV", "LVA", 428)
        Add("ls0", "Lesotho", "LS", "LSO", 426)
        Add("l0n", "Lithuania", "LT", "LTU", 440)
        Add("mnk", "Monaco", "MC", "MCO", 492)
        Add("mrc", "Morocco", "MA", "MAR", 504)
        Add("brm", "Burma", "MM", "MMR", 104)
        Add("nmb", "Namibia", "NA", "NAM", 516)
        Add("nrw", "Norway", "NO", "NOR", 578)
        Add("pnm", "Panama", "PA", "PAN", 591)
        Add("ktr", "Qatar", "QA", "QAT", 634)
        Add("rnn", "Reunion", "RE", "REU", 638)
        Add("rmn", "Romania", "RO", "ROM", 642)
        Add("rxs", "Russia", "RU", "RUS", 643)
        Add("sxl", "Seychelles", "SC", "SYC", 690)
        Add("sml", "Somalia", "SO", "SOM", 706)
        Add("spn", "Spain", "ES", "ESP", 724)
        Add("stn", "Sudan", "SD", "SDN", 736)
        Add("tnk", "Tonga", "TO", "TON", 776)
        Add("trk", "Turkey", "TR", "TUR", 792)
        Add("tfl", "Tuvalu", "TV", "TUV", 798)
        Add("urk", "Uruguay", "UY", "URY", 858)
        Add("fnt", "Vanuatu", "VU", "VUT", 548)
        Add("usf", "Virgin Islands (U.S.)", "VI", "VIR", 850)
        Add("ymn", "Yemen", "YE", "YEM", 887)
        Add("smb", "Zambia", "ZM", "ZMB", 894)
        ' Four-character keys begin here, and the entries run in order of key length up to
        ' seventeen characters. That order has no effect on lookups, since the Hashtable keeps
        ' none.
        Add("klmb", "Colombia", "CO", "COL", 170)
        Add("krxt", "Croatia", "HR", "HRV", 191)
        Add("tjbt", "Djibouti", "DJ", "DJI", 262)
        Add("tmnk", "Dominica", "DM", "DMA", 212)
        Add("albn", "Albania", "AL", "ALB", 8)
        Add("aljr", "Algeria", "DZ", "DZA", 12)
        Add("antr", "Andorra", "AD", "AND", 20)
        ' Stores the long name "Antigua " with a trailing space, not "Antigua and Barbuda" as the
        ' earlier Antigua records do. getLongName therefore differs between this key and "ag".
        Add("antk", "Antigua ", "AG", "ATG", 28)
        Add("armn", "Armenia", "AM", "ARM", 51)
        Add("astr", "Austria", "AT", "AUT", 40)
        Add("bljm", "Belgium", "BE", "BEL", 56)
        Add("brmt", "Bermuda", "BM", "BMU", 60)
        Add("bhtn", "Bhutan", "BT", "BTN", 64)
        Add("brsl", "Brazil", "BR", "BRA", 76)
        Add("blkr", "Bulgaria", "BG", "BGR", 100)
        Add("brnt", "Burundi", "BI", "BDI", 108)
        Add("kmbt", "Cambodia", "KH", "KHM", 116)
        Add("kmrn", "Cameroon", "CM", "CMR", 120)
        Add("ektr", "Ecuador", "EC", "ECU", 218)
        Add("ejpt", "Egypt", "EG", "EGY", 818)
        Add("ertr", "Eritrea", "ER", "ERI", 232)
        Add("estn", "Estonia", "EE", "EST", 233)
        Add("mlfn", "Malvinas", "FK", "FLK", 238)
        Add("frns", "France", "FR", "FRA", 250)
        Add("jrmn", "Germany", "DE", "DEU", 276)
        Add("krnt", "Grenada", "GD", "GRD", 308)
        Add("ktlp", "Guadeloupe", "GP", "GLP", 312)
        Add("ktml", "Guatemala", "GT", "GTM", 320)
        Add("knbs", "Guinea-Bissau", "GW", "GNB", 624)
        Add("hntr", "Honduras", "HN", "HND", 340)
        Add("hnkr", "Hungary", "HU", "HUN", 348)
        Add("isrl", "Israel", "IL", "ISR", 376)
        Add("jrtn", "Jordan", "JO", "JOR", 400)
        Add("krbt", "Kiribati", "KI", "KIR", 296)
        Add("lbnn", "Lebanon", "LB", "LBN", 422)
        Add("mstn", "Macedonia", "MK", "MKD", 807)
        Add("mlxs", "Malaysia", "MY", "MYS", 458)
        Add("mrtn", "Mauritania", "MR", "MRT", 478)
        Add("mksk", "Mexico", "MX", "MEX", 484)
        Add("mnkl", "Mongolia", "MN", "MNG", 496)
        Add("nkrk", "Nicaragua", "NI", "NIC", 558)
        Add("flpn", "Philippines", "PH", "PHL", 608)
        Add("plnt", "Poland", "PL", "POL", 616)
        Add("rwnt", "Rwanda", "RW", "RWA", 646)
        Add("strb", "Saudi Arabia", "SA", "SAU", 682)
        Add("snkl", "Senegal", "SN", "SEN", 686)
        Add("srln", "Sierra Leone", "SL", "SLE", 694)
        Add("slfk", "Slovakia", "SK", "SVK", 703)
        Add("slfn", "Slovenia", "SI", "SVN", 705)
        Add("s0ln", "St. Helena", "SH", "SHN", 654)
        Add("srnm", "Suriname", "SR", "SUR", 740)
        Add("swtn", "Sweden", "SE", "SWE", 752)
        Add("tnsn", "Tanzania", "TZ", "TZA", 834)
        Add("0lnt", "Thailand", "TH", "THA", 764)
        Add("tnxs", "Tunisia", "TN", "TUN", 788)
        Add("uknt", "Uganda", "UG", "UGA", 800)
        Add("ukrn", "Ukraine", "UA", "UKR", 804)
        Add("fnsl", "Venezuela", "VE", "VEN", 862)
        Add("ftnm", "Viet Nam", "VN", "VNM", 704)
        ' The long name here also ends with a space, matching the earlier Zimbabwe records.
        Add("smbb", "Zimbabwe ", "ZW", "ZWE", 716)
        ' Five-character keys start here. Like the shorter ones, each reuses the fields of a
        ' record already listed, this one Costa Rica's CR, CRI and 188.
        Add("kstrk", "Costa Rica", "CR", "CRI", 188)
        Add("kttfr", "Cote D'Ivoire", "CI", "CIV", 384)
        Add("tnmrk", "Denmark", "DK", "DNK", 208)
        Add("astrl", "Australia", "AU", "AUS", 36)
        Add("btswn", "Botswana", "BW", "BWA", 72)
        Add("kpfrt", "Cape Verde", "CV", "CPV", 132)
        Add("estmr", "East Timor", "TP", "TMP", 626)
        Add("fnlnt", "Finland", "FI", "FIN", 246)
        Add("islnt", "Iceland", "IS", "ISL", 352)
        Add("irlnt", "Ireland", "IE", "IRL", 372)
        Add("mrtnk", "Martinique", "MQ", "MTQ", 474)
        Add("msmbk", "Mozambique", "MZ", "MOZ", 508)
        Add("mynmr", "Myanmar", "MM", "MMR", 104)
        Add("nkltn", "New Caledonia", "NC", "NCL", 540)
        Add("nslnt", "New Zealand", "NZ", "NZL", 554)
        Add("pkstn", "Pakistan", "PK", "PAK", 586)
        Add("ppnkn", "Papua New Guinea", "PG", "PNG", 598)
        Add("ptkrn", "Pitcairn", "PN", "PCN", 612)
        Add("prtkl", "Portugal", "PT", "PRT", 620)
        Add("prtrk", "Puerto Rico", "PR", "PRI", 630)
        Add("sntkt", "Saint Kitts", "KN", "KNA", 659)
        Add("sntlx", "Saint Lucia", "LC", "LCA", 662)
        Add("snmrn", "San Marino", "SM", "SMR", 674)
        Add("snkpr", "Singapore", "SG", "SGP", 702)
        Add("s0frk", "South Africa", "ZA", "ZAF", 710)
        Add("srlnk", "Sri Lanka", "LK", "LKA", 144)
        ' Six-character keys start here. This key stores Cook Islands' CK, COK and 184.
        Add("kkslnt", "Cook Islands", "CK", "COK", 184)
        ' Stores the long name "Hrvatska", matching the mixed-case alias above rather than
        ' "Croatia".
        Add("hrftsk", "Hrvatska", "HR", "HRV", 191)
        Add("arjntn", "Argentina", "AR", "ARG", 32)
        Add("asrbjn", "Azerbaijan", "AZ", "AZE", 31)
        Add("bnkltx", "Bangladesh", "BD", "BGD", 50)
        Add("hrskwn", "Herzegowina", "BA", "BIH", 70)
        Add("brknfs", "Burkina Faso", "BF", "BFA", 854)
        Add("frslnt", "Faroe Islands", "FO", "FRO", 234)
        Add("frnxkn", "French Guiana", "GF", "GUF", 254)
        Add("jbrltr", "Gibraltar", "GI", "GIB", 292)
        Add("krnlnt", "Greenland", "GL", "GRL", 304)
        ' Stores "Vatican City" as its long name, one of the three long names used with VA, VAT
        ' and 336.
        Add("ftknst", "Vatican City", "VA", "VAT", 336)
        Add("hnkknk", "Hong Kong", "HK", "HKG", 344)
        Add("intnxs", "Indonesia", "ID", "IDN", 360)
        Add("mtkskr", "Madagascar", "MG", "MDG", 450)
        Add("mkrnxs", "Micronesia", "FM", "FSM", 583)
        Add("mntsrt", "Montserrat", "MS", "MSR", 500)
        ' Netherlands' fields are reached by this key and by another seven-character one further
        ' down. Both store NL, NLD and 528 with the long name "Netherlands".
        Add("n0rlnt", "Netherlands", "NL", "NLD", 528)
        Add("0krntn", "The Grenadines", "VC", "VCT", 670)
        Add("swslnt", "Swaziland", "SZ", "SWZ", 748)
        Add("tjkstn", "Tajikistan", "TJ", "TJK", 762)
        ' Seven-character keys start here. This one stores the CD, COD and 180 fields with the
        ' long name "Congo, the Drc".
        Add("knk0trk", "Congo, the Drc", "CD", "COD", 180)
        Add("afknstn", "Afghanistan", "AF", "AFG", 4)
        Add("amrknsm", "American Samoa", "AS", "ASM", 16)
        Add("antrktk", "Antarctica", "AQ", "ATA", 10)
        Add("bftslnt", "Bouvet Island", "BV", "BVT", 74)
        Add("kmnslnt", "Cayman Islands", "KY", "CYM", 136)
        Add("kksslnt", "Cocos Islands", "CC", "CCK", 166)
        Add("elslftr", "El Salvador", "SV", "SLV", 222)
        Add("ektrlkn", "Equatorial Guinea", "GQ", "GNQ", 226)
        Add("kskhstn", "Kazakhstan", "KZ", "KAZ", 398)
        Add("krjsstn", "Kyrgyzstan", "KG", "KGZ", 417)
        Add("lxtnstn", "Liechtenstein", "LI", "LIE", 438)
        Add("lksmbrk", "Luxembourg", "LU", "LUX", 442)
        Add("0n0rlnt", "Netherlands", "NL", "NLD", 528)
        ' One of two lowercase keys for United States. The other comes later among the
        ' twelve-character keys, and both store US, USA and 840.
        Add("unttstt", "United States", "US", "USA", 840)
        Add("usbkstn", "Uzbekistan", "UZ", "UZB", 860)
        ' Eight-character keys start here. The two entries that follow "klnjslnt" store different
        ' long names for Korea's KR record, "Korea, Republic of" and "Republic of Korea".
        Add("ksxrpblk", "Czech Republic", "CZ", "CZE", 203)
        Add("brntrslm", "Brunei Darussalam", "BN", "BRN", 96)
        Add("klnjslnt", "Keeling Islands", "CC", "CCK", 166)
        Add("krrpblkf", "Korea, Republic of", "KR", "KOR", 410)
        Add("rpblkfkr", "Republic of Korea", "KR", "KOR", 410)
        Add("mrxlslnt", "Marshall Islands", "MH", "MHL", 584)
        Add("sntfnsnt", "Saint Vincent", "VC", "VCT", 670)
        Add("slmnslnt", "Solomon Islands", "SB", "SLB", 90)
        Add("swtsrlnt", "Switzerland", "CH", "CHE", 756)
        Add("trkmnstn", "Turkmenistan", "TM", "TKM", 795)
        Add("wstrnshr", "Western Sahara", "EH", "ESH", 732)
        ' Nine-character keys start here. The entries that follow include ones storing the U.S.
        ' Virgin Islands' VI, VIR and 850.
        Add("frnxplnxs", "French Polynesia", "PF", "PYF", 258)
        Add("ftknststt", "Vatican City State", "VA", "VAT", 336)
        Add("nrflkslnt", "Norfolk Island", "NF", "NFK", 574)
        Add("usmnrslnt", "U.S. Minor Islands", "UM", "UMI", 581)
        Add("unttrbmrt", "United Arab Emirates", "AE", "ARE", 784)
        Add("unttknktm", "United Kingdom", "GB", "GBR", 826)
        Add("frjnslnts", "Virgin Islands (U.S.)", "VI", "VIR", 850)
        ' Ten-character keys start here. Each again reuses an existing record's fields, this one
        ' the Dominican Republic's DO, DOM and 214.
        Add("tmnknrpblk", "Dominican Republic", "DO", "DOM", 214)
        Add("krstmsslnt", "Christmas Island", "CX", "CXR", 162)
        Add("flklntslnt", "Falkland Islands", "FK", "FLK", 238)
        Add("n0rlntsntl", "Netherlands Antilles", "AN", "ANT", 530)
        Add("rxsnftrxtn", "Russian Federation", "RU", "RUS", 643)
        Add("stmntprnsp", "Sao Tome and Principe", "ST", "STP", 678)
        Add("s0jrjnts0s", "South Georgia and South S.S.", "GS", "SGS", 239)
        Add("stprntmkln", "St. Pierre and Miquelon", "PM", "SPM", 666)
        Add("srnrbrpblk", "Syrian Arab Republic", "SY", "SYR", 760)
        Add("trnttnttbk", "Trinidad and Tobago", "TT", "TTO", 780)
        ' From here the keys grow past ten characters. Matching still requires the whole string,
        ' so a caller passing only part of it gets no match.
        Add("frnsmtrpltn", "France, Metropolitan", "FX", "FXX", 249)
        Add("frnxs0rntrtr", "French Southern Territories", "TF", "ATF", 260)
        Add("nr0rnmrnslnt", "Northern Mariana Islands", "MP", "MNP", 580)
        Add("unttsttsfmrk", "United States", "US", "USA", 840)
        Add("wlsntftnslnt", "Wallis and Futuna Islands", "WF", "WLF", 876)
        Add("brtxntnsntrtr", "British Indian Ocean Territory", "IO", "IOT", 86)
        Add("trksntkksslnt", "Turks and Caicos Islands", "TC", "TCA", 796)
        Add("frjnslntsbrtx", "Virgin Islands (British)", "VG", "VGB", 92)
        Add("sntrlfrknrpblk", "Central African Republic", "CF", "CAF", 140)
        ' This is the only record for HM, HMD and 334 whose long name reads "Heard and Mc Donald
        ' Islands" with a space. The three upper-case keys store "Heard and McDonald Islands".
        Add("hrtntmktnltslnt", "Heard and Mc Donald Islands", "HM", "HMD", 334)
        Add("sntfnsntnt0krntn", "Saint Vincent and the Grenadines", "VC", "VCT", 670)
        ' Last entry; once it is added the table is complete. Nothing else in the class adds
        ' entries, so further keys can only come from a caller using one of the Add overloads. The
        ' five-argument one is the only one that lowers the key.
        Add("sflbrtntjnmynslnt", "Svalbard and Jan Mayen Islands", "SJ", "SJM", 744)
    End Sub
#End Region
End Class
