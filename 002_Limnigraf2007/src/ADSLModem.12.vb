Partial Public Class ADSLModem
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Writes the two-character hexadecimal text of the value in HexDosya into HexDosya1, high digit
  ''' first, for example 171 = 10 * 16 + 11 gives "AB". It takes no argument and returns nothing, so
  ''' a caller must set HexDosya first and read HexDosya1 afterwards. Each branch is a separate If
  ''' rather than ElseIf, so all 256 comparisons run on every call. At most one can match, because
  ''' each tests equality with a different constant, so the order of the branches does not change
  ''' the result.
  ''' </summary>
  Private Sub Hexecevir()

    ' Values below 16 get a leading zero, so the result is always exactly two characters long. The
    ' message text can rely on that fixed width, for example 5 gives "05" and never "5".
    If HexDosya = 0 Then
      ' Zero gives "00" and not "0" or an empty text, because both the quotient 0 / 16 and the
      ' remainder 0 are written out. The smallest value therefore keeps the same two-character
      ' width as every other entry.
      HexDosya1 = "00"
    End If
    ' Each branch below has the same two-line shape: it tests one constant and writes one literal
    ' text. A single entry can be checked or edited without touching its neighbours, and checking
    ' one means multiplying the first character's digit value by 16 and adding the second's.
    If HexDosya = 1 Then
      HexDosya1 = "01"
    End If
    If HexDosya = 2 Then
      HexDosya1 = "02"
    End If
    If HexDosya = 3 Then
      HexDosya1 = "03"
    End If
    If HexDosya = 4 Then
      HexDosya1 = "04"
    End If
    If HexDosya = 5 Then
      HexDosya1 = "05"
    End If
    If HexDosya = 6 Then
      HexDosya1 = "06"
    End If
    If HexDosya = 7 Then
      HexDosya1 = "07"
    End If
    If HexDosya = 8 Then
      HexDosya1 = "08"
    End If
    If HexDosya = 9 Then
      ' 9 = 0 * 16 + 9 gives "09". It is the last value whose two characters are both numerals
      ' below 16. The next value changes only the low character, to a letter, and does not carry
      ' into the high one.
      HexDosya1 = "09"
    End If
    ' The digits from 10 to 15 are written as the uppercase letters A to F. Text compared against
    ' these results must use the same case, because "0A" and "0a" differ as strings.
    If HexDosya = 10 Then
      ' 10 = 0 * 16 + 10, so the remainder 10 becomes the letter A while the quotient 0 stays as
      ' the leading zero.
      HexDosya1 = "0A"
    End If
    ' The text in every branch is written out literally rather than built from a shared list of
    ' digits. Changing the letter case of the output therefore means editing each entry that
    ' contains one of the letters A to F.
    If HexDosya = 11 Then
      HexDosya1 = "0B"
    End If
    If HexDosya = 12 Then
      HexDosya1 = "0C"
    End If
    If HexDosya = 13 Then
      HexDosya1 = "0D"
    End If
    If HexDosya = 14 Then
      HexDosya1 = "0E"
    End If
    If HexDosya = 15 Then
      ' 15 = 0 * 16 + 15 gives "0F". It is the largest value that fits in the low character alone,
      ' so it is the last entry with a leading zero.
      HexDosya1 = "0F"
    End If
    ' From 16 onward the first character is the value divided by 16 and the second is the
    ' remainder, for example 16 = 1 * 16 + 0 gives "10".
    If HexDosya = 16 Then
      HexDosya1 = "10"
    End If
    If HexDosya = 17 Then
      HexDosya1 = "11"
    End If
    If HexDosya = 18 Then
      HexDosya1 = "12"
    End If
    If HexDosya = 19 Then
      HexDosya1 = "13"
    End If
    If HexDosya = 20 Then
      HexDosya1 = "14"
    End If
    If HexDosya = 21 Then
      HexDosya1 = "15"
    End If
    If HexDosya = 22 Then
      HexDosya1 = "16"
    End If
    If HexDosya = 23 Then
      HexDosya1 = "17"
    End If
    If HexDosya = 24 Then
      HexDosya1 = "18"
    End If
    If HexDosya = 25 Then
      HexDosya1 = "19"
    End If
    If HexDosya = 26 Then
      ' 26 = 1 * 16 + 10 gives "1A", where the high character is a numeral and only the low one is
      ' a letter. The letters A to F come back in the low position once in every run of 16 values.
      HexDosya1 = "1A"
    End If
    If HexDosya = 27 Then
      HexDosya1 = "1B"
    End If
    If HexDosya = 28 Then
      HexDosya1 = "1C"
    End If
    If HexDosya = 29 Then
      HexDosya1 = "1D"
    End If
    If HexDosya = 30 Then
      HexDosya1 = "1E"
    End If
    If HexDosya = 31 Then
      HexDosya1 = "1F"
    End If
    ' Each step of 16 raises the first character by one and resets the second to 0. For example,
    ' 32 = 2 * 16 + 0 gives "20" right after 31 = 1 * 16 + 15 gave "1F".
    If HexDosya = 32 Then
      HexDosya1 = "20"
    End If
    If HexDosya = 33 Then
      HexDosya1 = "21"
    End If
    If HexDosya = 34 Then
      HexDosya1 = "22"
    End If
    If HexDosya = 35 Then
      HexDosya1 = "23"
    End If
    If HexDosya = 36 Then
      HexDosya1 = "24"
    End If
    If HexDosya = 37 Then
      HexDosya1 = "25"
    End If
    If HexDosya = 38 Then
      HexDosya1 = "26"
    End If
    If HexDosya = 39 Then
      HexDosya1 = "27"
    End If
    ' 40 = 2 * 16 + 8 gives "28". The decimal text 40 and the hexadecimal text 28 share no digits,
    ' so the two must not be confused when reading messages.
    If HexDosya = 40 Then
      HexDosya1 = "28"
    End If
    If HexDosya = 41 Then
      HexDosya1 = "29"
    End If
    If HexDosya = 42 Then
      HexDosya1 = "2A"
    End If
    If HexDosya = 43 Then
      HexDosya1 = "2B"
    End If
    If HexDosya = 44 Then
      HexDosya1 = "2C"
    End If
    If HexDosya = 45 Then
      HexDosya1 = "2D"
    End If
    If HexDosya = 46 Then
      HexDosya1 = "2E"
    End If
    If HexDosya = 47 Then
      HexDosya1 = "2F"
    End If
    If HexDosya = 48 Then
      HexDosya1 = "30"
    End If
    If HexDosya = 49 Then
      HexDosya1 = "31"
    End If
    If HexDosya = 50 Then
      HexDosya1 = "32"
    End If
    If HexDosya = 51 Then
      HexDosya1 = "33"
    End If
    If HexDosya = 52 Then
      HexDosya1 = "34"
    End If
    If HexDosya = 53 Then
      HexDosya1 = "35"
    End If
    If HexDosya = 54 Then
      HexDosya1 = "36"
    End If
    If HexDosya = 55 Then
      HexDosya1 = "37"
    End If
    If HexDosya = 56 Then
      HexDosya1 = "38"
    End If
    If HexDosya = 57 Then
      HexDosya1 = "39"
    End If
    If HexDosya = 58 Then
      HexDosya1 = "3A"
    End If
    If HexDosya = 59 Then
      HexDosya1 = "3B"
    End If
    ' 60 = 3 * 16 + 12 gives "3C", where the remainder 12 becomes the letter C.
    If HexDosya = 60 Then
      HexDosya1 = "3C"
    End If
    If HexDosya = 61 Then
      HexDosya1 = "3D"
    End If
    If HexDosya = 62 Then
      HexDosya1 = "3E"
    End If
    If HexDosya = 63 Then
      HexDosya1 = "3F"
    End If
    ' 64 = 4 * 16 + 0 gives "40". This value marks a quarter of the way through the 256 values,
    ' since 64 * 4 = 256.
    If HexDosya = 64 Then
      HexDosya1 = "40"
    End If
    If HexDosya = 65 Then
      HexDosya1 = "41"
    End If
    If HexDosya = 66 Then
      HexDosya1 = "42"
    End If
    If HexDosya = 67 Then
      HexDosya1 = "43"
    End If
    If HexDosya = 68 Then
      HexDosya1 = "44"
    End If
    If HexDosya = 69 Then
      HexDosya1 = "45"
    End If
    If HexDosya = 70 Then
      HexDosya1 = "46"
    End If
    If HexDosya = 71 Then
      HexDosya1 = "47"
    End If
    If HexDosya = 72 Then
      HexDosya1 = "48"
    End If
    If HexDosya = 73 Then
      HexDosya1 = "49"
    End If
    If HexDosya = 74 Then
      HexDosya1 = "4A"
    End If
    If HexDosya = 75 Then
      HexDosya1 = "4B"
    End If
    If HexDosya = 76 Then
      HexDosya1 = "4C"
    End If
    If HexDosya = 77 Then
      HexDosya1 = "4D"
    End If
    If HexDosya = 78 Then
      HexDosya1 = "4E"
    End If
    If HexDosya = 79 Then
      HexDosya1 = "4F"
    End If
    If HexDosya = 80 Then
      HexDosya1 = "50"
    End If
    If HexDosya = 81 Then
      HexDosya1 = "51"
    End If
    If HexDosya = 82 Then
      HexDosya1 = "52"
    End If
    If HexDosya = 83 Then
      HexDosya1 = "53"
    End If
    If HexDosya = 84 Then
      HexDosya1 = "54"
    End If
    If HexDosya = 85 Then
      HexDosya1 = "55"
    End If
    If HexDosya = 86 Then
      HexDosya1 = "56"
    End If
    If HexDosya = 87 Then
      HexDosya1 = "57"
    End If
    If HexDosya = 88 Then
      HexDosya1 = "58"
    End If
    If HexDosya = 89 Then
      HexDosya1 = "59"
    End If
    ' 90 = 5 * 16 + 10 gives "5A".
    If HexDosya = 90 Then
      HexDosya1 = "5A"
    End If
    If HexDosya = 91 Then
      HexDosya1 = "5B"
    End If
    If HexDosya = 92 Then
      HexDosya1 = "5C"
    End If
    If HexDosya = 93 Then
      HexDosya1 = "5D"
    End If
    If HexDosya = 94 Then
      HexDosya1 = "5E"
    End If
    If HexDosya = 95 Then
      HexDosya1 = "5F"
    End If
    If HexDosya = 96 Then
      HexDosya1 = "60"
    End If
    If HexDosya = 97 Then
      HexDosya1 = "61"
    End If
    If HexDosya = 98 Then
      HexDosya1 = "62"
    End If
    If HexDosya = 99 Then
      ' 99 = 6 * 16 + 3 gives "63", so the hexadecimal text of a value is not its decimal text.
      ' Reading "63" back as a decimal number would give the wrong value.
      HexDosya1 = "63"
    End If
    ' 100 = 6 * 16 + 4 gives "64". The decimal form now has three digits, but the hexadecimal text
    ' still has only two, and this holds for every value up to 255.
    If HexDosya = 100 Then
      HexDosya1 = "64"
    End If
    If HexDosya = 101 Then
      HexDosya1 = "65"
    End If
    If HexDosya = 102 Then
      HexDosya1 = "66"
    End If
    If HexDosya = 103 Then
      HexDosya1 = "67"
    End If
    If HexDosya = 104 Then
      HexDosya1 = "68"
    End If
    If HexDosya = 105 Then
      HexDosya1 = "69"
    End If
    If HexDosya = 106 Then
      HexDosya1 = "6A"
    End If
    If HexDosya = 107 Then
      HexDosya1 = "6B"
    End If
    If HexDosya = 108 Then
      HexDosya1 = "6C"
    End If
    If HexDosya = 109 Then
      HexDosya1 = "6D"
    End If
    If HexDosya = 110 Then
      HexDosya1 = "6E"
    End If
    If HexDosya = 111 Then
      HexDosya1 = "6F"
    End If
    If HexDosya = 112 Then
      HexDosya1 = "70"
    End If
    If HexDosya = 113 Then
      HexDosya1 = "71"
    End If
    If HexDosya = 114 Then
      HexDosya1 = "72"
    End If
    If HexDosya = 115 Then
      HexDosya1 = "73"
    End If
    If HexDosya = 116 Then
      HexDosya1 = "74"
    End If
    If HexDosya = 117 Then
      HexDosya1 = "75"
    End If
    If HexDosya = 118 Then
      HexDosya1 = "76"
    End If
    If HexDosya = 119 Then
      HexDosya1 = "77"
    End If
    If HexDosya = 120 Then
      HexDosya1 = "78"
    End If
    If HexDosya = 121 Then
      HexDosya1 = "79"
    End If
    If HexDosya = 122 Then
      HexDosya1 = "7A"
    End If
    If HexDosya = 123 Then
      HexDosya1 = "7B"
    End If
    If HexDosya = 124 Then
      HexDosya1 = "7C"
    End If
    If HexDosya = 125 Then
      HexDosya1 = "7D"
    End If
    If HexDosya = 126 Then
      HexDosya1 = "7E"
    End If
    If HexDosya = 127 Then
      ' 127 = 7 * 16 + 15 gives "7F". It is the largest value whose first character is below 8,
      ' just before the range described next.
      HexDosya1 = "7F"
    End If
    ' From 128 upward the first digit is 8 or more, which marks values with the top bit of the
    ' byte set, for example 200 = 12 * 16 + 8 gives "C8".
    If HexDosya = 128 Then
      ' 128 = 8 * 16 + 0 gives "80", the value that starts the upper half of the 256 values.
      HexDosya1 = "80"
    End If
    If HexDosya = 129 Then
      HexDosya1 = "81"
    End If
    If HexDosya = 130 Then
      HexDosya1 = "82"
    End If
    If HexDosya = 131 Then
      HexDosya1 = "83"
    End If
    If HexDosya = 132 Then
      HexDosya1 = "84"
    End If
    If HexDosya = 133 Then
      HexDosya1 = "85"
    End If
    If HexDosya = 134 Then
      HexDosya1 = "86"
    End If
    If HexDosya = 135 Then
      HexDosya1 = "87"
    End If
    If HexDosya = 136 Then
      HexDosya1 = "88"
    End If
    If HexDosya = 137 Then
      HexDosya1 = "89"
    End If
    If HexDosya = 138 Then
      HexDosya1 = "8A"
    End If
    If HexDosya = 139 Then
      HexDosya1 = "8B"
    End If
    If HexDosya = 140 Then
      HexDosya1 = "8C"
    End If
    If HexDosya = 141 Then
      HexDosya1 = "8D"
    End If
    If HexDosya = 142 Then
      HexDosya1 = "8E"
    End If
    If HexDosya = 143 Then
      HexDosya1 = "8F"
    End If
    If HexDosya = 144 Then
      HexDosya1 = "90"
    End If
    If HexDosya = 145 Then
      HexDosya1 = "91"
    End If
    If HexDosya = 146 Then
      HexDosya1 = "92"
    End If
    If HexDosya = 147 Then
      HexDosya1 = "93"
    End If
    If HexDosya = 148 Then
      HexDosya1 = "94"
    End If
    If HexDosya = 149 Then
      HexDosya1 = "95"
    End If
    If HexDosya = 150 Then
      HexDosya1 = "96"
    End If
    If HexDosya = 151 Then
      HexDosya1 = "97"
    End If
    If HexDosya = 152 Then
      HexDosya1 = "98"
    End If
    If HexDosya = 153 Then
      ' 153 = 9 * 16 + 9 gives "99". That is the same text as the decimal 99, which itself maps to
      ' "63" above, so the two forms must not be mixed.
      HexDosya1 = "99"
    End If
    If HexDosya = 154 Then
      HexDosya1 = "9A"
    End If
    If HexDosya = 155 Then
      HexDosya1 = "9B"
    End If
    If HexDosya = 156 Then
      HexDosya1 = "9C"
    End If
    If HexDosya = 157 Then
      HexDosya1 = "9D"
    End If
    If HexDosya = 158 Then
      HexDosya1 = "9E"
    End If
    If HexDosya = 159 Then
      ' 159 = 9 * 16 + 15 gives "9F", the last value whose first character is a numeral.
      HexDosya1 = "9F"
    End If
    ' From 160 upward the first digit is a letter as well, so both characters can be letters, for
    ' example 170 = 10 * 16 + 10 gives "AA".
    If HexDosya = 160 Then
      HexDosya1 = "A0"
    End If
    If HexDosya = 161 Then
      HexDosya1 = "A1"
    End If
    If HexDosya = 162 Then
      HexDosya1 = "A2"
    End If
    If HexDosya = 163 Then
      HexDosya1 = "A3"
    End If
    If HexDosya = 164 Then
      HexDosya1 = "A4"
    End If
    If HexDosya = 165 Then
      HexDosya1 = "A5"
    End If
    If HexDosya = 166 Then
      HexDosya1 = "A6"
    End If
    If HexDosya = 167 Then
      HexDosya1 = "A7"
    End If
    If HexDosya = 168 Then
      HexDosya1 = "A8"
    End If
    If HexDosya = 169 Then
      HexDosya1 = "A9"
    End If
    If HexDosya = 170 Then
      HexDosya1 = "AA"
    End If
    If HexDosya = 171 Then
      HexDosya1 = "AB"
    End If
    If HexDosya = 172 Then
      HexDosya1 = "AC"
    End If
    If HexDosya = 173 Then
      HexDosya1 = "AD"
    End If
    If HexDosya = 174 Then
      HexDosya1 = "AE"
    End If
    If HexDosya = 175 Then
      ' 175 = 10 * 16 + 15 gives "AF". The next step carries into the high character, so 176 gives
      ' "B0".
      HexDosya1 = "AF"
    End If
    If HexDosya = 176 Then
      HexDosya1 = "B0"
    End If
    If HexDosya = 177 Then
      HexDosya1 = "B1"
    End If
    If HexDosya = 178 Then
      HexDosya1 = "B2"
    End If
    If HexDosya = 179 Then
      HexDosya1 = "B3"
    End If
    If HexDosya = 180 Then
      HexDosya1 = "B4"
    End If
    If HexDosya = 181 Then
      HexDosya1 = "B5"
    End If
    If HexDosya = 182 Then
      HexDosya1 = "B6"
    End If
    If HexDosya = 183 Then
      HexDosya1 = "B7"
    End If
    If HexDosya = 184 Then
      HexDosya1 = "B8"
    End If
    If HexDosya = 185 Then
      HexDosya1 = "B9"
    End If
    If HexDosya = 186 Then
      HexDosya1 = "BA"
    End If
    If HexDosya = 187 Then
      HexDosya1 = "BB"
    End If
    If HexDosya = 188 Then
      HexDosya1 = "BC"
    End If
    If HexDosya = 189 Then
      HexDosya1 = "BD"
    End If
    If HexDosya = 190 Then
      HexDosya1 = "BE"
    End If
    If HexDosya = 191 Then
      HexDosya1 = "BF"
    End If
    ' 192 = 12 * 16 + 0 gives "C0", and the first character stays C through the following 15
    ' values.
    If HexDosya = 192 Then
      HexDosya1 = "C0"
    End If
    If HexDosya = 193 Then
      HexDosya1 = "C1"
    End If
    If HexDosya = 194 Then
      HexDosya1 = "C2"
    End If
    If HexDosya = 195 Then
      HexDosya1 = "C3"
    End If
    If HexDosya = 196 Then
      HexDosya1 = "C4"
    End If
    If HexDosya = 197 Then
      HexDosya1 = "C5"
    End If
    If HexDosya = 198 Then
      HexDosya1 = "C6"
    End If
    If HexDosya = 199 Then
      HexDosya1 = "C7"
    End If
    If HexDosya = 200 Then
      HexDosya1 = "C8"
    End If
    If HexDosya = 201 Then
      HexDosya1 = "C9"
    End If
    If HexDosya = 202 Then
      HexDosya1 = "CA"
    End If
    If HexDosya = 203 Then
      HexDosya1 = "CB"
    End If
    If HexDosya = 204 Then
      ' 204 = 12 * 16 + 12 gives "CC". Both characters are the same because the quotient and the
      ' remainder are equal, as for every multiple of 17 in this table, such as 17 giving "11" and
      ' 34 giving "22".
      HexDosya1 = "CC"
    End If
    If HexDosya = 205 Then
      HexDosya1 = "CD"
    End If
    If HexDosya = 206 Then
      HexDosya1 = "CE"
    End If
    If HexDosya = 207 Then
      HexDosya1 = "CF"
    End If
    If HexDosya = 208 Then
      HexDosya1 = "D0"
    End If
    If HexDosya = 209 Then
      HexDosya1 = "D1"
    End If
    If HexDosya = 210 Then
      HexDosya1 = "D2"
    End If
    If HexDosya = 211 Then
      HexDosya1 = "D3"
    End If
    If HexDosya = 212 Then
      HexDosya1 = "D4"
    End If
    If HexDosya = 213 Then
      HexDosya1 = "D5"
    End If
    If HexDosya = 214 Then
      HexDosya1 = "D6"
    End If
    If HexDosya = 215 Then
      HexDosya1 = "D7"
    End If
    If HexDosya = 216 Then
      HexDosya1 = "D8"
    End If
    If HexDosya = 217 Then
      HexDosya1 = "D9"
    End If
    If HexDosya = 218 Then
      HexDosya1 = "DA"
    End If
    If HexDosya = 219 Then
      HexDosya1 = "DB"
    End If
    If HexDosya = 220 Then
      HexDosya1 = "DC"
    End If
    If HexDosya = 221 Then
      HexDosya1 = "DD"
    End If
    If HexDosya = 222 Then
      HexDosya1 = "DE"
    End If
    If HexDosya = 223 Then
      HexDosya1 = "DF"
    End If
    ' 224 = 14 * 16 + 0 gives "E0".
    If HexDosya = 224 Then
      HexDosya1 = "E0"
    End If
    If HexDosya = 225 Then
      HexDosya1 = "E1"
    End If
    If HexDosya = 226 Then
      HexDosya1 = "E2"
    End If
    If HexDosya = 227 Then
      HexDosya1 = "E3"
    End If
    If HexDosya = 228 Then
      HexDosya1 = "E4"
    End If
    If HexDosya = 229 Then
      HexDosya1 = "E5"
    End If
    If HexDosya = 230 Then
      HexDosya1 = "E6"
    End If
    If HexDosya = 231 Then
      HexDosya1 = "E7"
    End If
    If HexDosya = 232 Then
      HexDosya1 = "E8"
    End If
    If HexDosya = 233 Then
      HexDosya1 = "E9"
    End If
    If HexDosya = 234 Then
      HexDosya1 = "EA"
    End If
    If HexDosya = 235 Then
      HexDosya1 = "EB"
    End If
    If HexDosya = 236 Then
      HexDosya1 = "EC"
    End If
    If HexDosya = 237 Then
      HexDosya1 = "ED"
    End If
    If HexDosya = 238 Then
      HexDosya1 = "EE"
    End If
    If HexDosya = 239 Then
      ' 239 = 14 * 16 + 15 gives "EF", the last value before the first character reaches its
      ' largest digit.
      HexDosya1 = "EF"
    End If
    If HexDosya = 240 Then
      ' 240 = 15 * 16 + 0 gives "F0". From here the first character stays at F while the second
      ' runs from 0 to F.
      HexDosya1 = "F0"
    End If
    If HexDosya = 241 Then
      HexDosya1 = "F1"
    End If
    If HexDosya = 242 Then
      HexDosya1 = "F2"
    End If
    If HexDosya = 243 Then
      HexDosya1 = "F3"
    End If
    If HexDosya = 244 Then
      HexDosya1 = "F4"
    End If
    If HexDosya = 245 Then
      HexDosya1 = "F5"
    End If
    If HexDosya = 246 Then
      HexDosya1 = "F6"
    End If
    If HexDosya = 247 Then
      HexDosya1 = "F7"
    End If
    If HexDosya = 248 Then
      HexDosya1 = "F8"
    End If
    If HexDosya = 249 Then
      HexDosya1 = "F9"
    End If
    If HexDosya = 250 Then
      HexDosya1 = "FA"
    End If
    If HexDosya = 251 Then
      HexDosya1 = "FB"
    End If
    If HexDosya = 252 Then
      HexDosya1 = "FC"
    End If
    If HexDosya = 253 Then
      HexDosya1 = "FD"
    End If
    If HexDosya = 254 Then
      ' 254 = 15 * 16 + 14 gives "FE", one below the top of the range.
      HexDosya1 = "FE"
    End If
    ' This is the last case. A value matching none of the branches, such as 256, a negative number
    ' or anything that is not a whole number from 0 to 255, leaves HexDosya1 unassigned here. It
    ' then keeps whatever text it held before the call, so a value out of range gives no error and
    ' no marker of its own.
    If HexDosya = 255 Then
      ' 255 = 15 * 16 + 15 gives "FF", the largest value two hexadecimal characters can hold,
      ' because they cover 16 * 16 = 256 values, from 0 to 255. A value of 256 or more would need
      ' a third character, which no branch here writes.
      HexDosya1 = "FF"
    End If

  End Sub

End Class
