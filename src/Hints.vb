''' <summary>
''' Holds reference text for regular-expression syntax in five module-level strings, grouped as
''' escapes, replacement substitutions, character classes, assertions and quantifiers. SetTooltips
''' is the only code shown that assigns them, building each string by joining one-line entries with
''' vbCrLf. Any code in the program can read the public fields, since they live in a module. Each
''' entry starts with the token itself, then a space and its description, so a reader can show one
''' entry per line.
''' </summary>
Module Hints
  ''' <summary>
  ''' All five strings stay Nothing until SetTooltips runs, so it must be called before any tooltip
  ''' reads them.
  ''' </summary>
  Public Escapes, Substitutions, CharacterClasses, Assertions, Quantifiers As String

  ''' <summary>
  ''' Each call rebuilds all five strings from scratch, so calling it again only reassigns identical
  ''' text.
  ''' </summary>
  Public Sub SetTooltips()
    ' Visual Basic string literals do not treat the backslash as an escape character, so "\n" here
    ' is two characters, a backslash and n, not a newline. The line breaks come only from the
    ' vbCrLf joins. This string has 12 entries joined by 11 separators, and the last entry has no
    ' vbCrLf after it, so the text does not end in a line break.
    Escapes = "\a Matches a bell (alarm) \u0007." & vbCrLf &
      "\b Matches a backspace \u0008 if in a [] character class" & vbCrLf &
      "\t Matches a tab \u0009." & vbCrLf &
      "\r Matches a carriage return \u000D." & vbCrLf &
      "\v Matches a vertical tab \u000B." & vbCrLf &
      "\f Matches a form feed \u000C." & vbCrLf &
      "\n Matches a new line \u000A." & vbCrLf &
      "\e Matches an escape \u001B." & vbCrLf &
      "\x20 Matches an ASCII character using hexadecimal representation (exactly two digits). " & vbCrLf &
      "\cC Matches an ASCII control character; for example, \cC is control-C. " & vbCrLf &
      "\u0020 Matches a Unicode character using hexadecimal representation (exactly four digits). " & vbCrLf &
      "\ When followed by a character that is not recognized as an escaped character, matches that character."
    ' These tokens belong to replacement strings, not to match patterns, which is why they are
    ' kept apart from the other four groups. The dollar sign, the backtick and the single quote
    ' are all ordinary characters inside a double-quoted literal, so none of them needs doubling.
    ' The string has 8 entries and 7 line breaks.
    Substitutions = "$number Substitutes the last substring matched by group number number (decimal). " & vbCrLf &
      "${name} Substitutes the last substring matched by a (?<name> ) group. " & vbCrLf &
      "$$ Substitutes a single '$' literal. " & vbCrLf &
      "$& Substitutes a copy of the entire match itself. " & vbCrLf &
      "$` Substitutes all the text of the input string before the match. " & vbCrLf &
      "$' Substitutes all the text of the input string after the match. " & vbCrLf &
      "$+ Substitutes the last group captured. " & vbCrLf &
      "$_ Substitutes the entire input string."
    ' As in the other strings, several entries end in a space before vbCrLf, and that space stays
    ' in the stored text. The string has 12 entries, ending with "\D Matches any nondigit." and no
    ' final line break.
    CharacterClasses = ". Matches any character except \n." & vbCrLf &
      "[aeiou] Matches any single character included in the specified set of characters. " & vbCrLf &
      "[^aeiou] Matches any single character not in the specified set of characters. " & vbCrLf &
      "[0-9a-fA-F] Use of a hyphen (–) allows specification of contiguous character ranges. " & vbCrLf &
      "\p{name} Matches any character in the named character class specified by {name}." & vbCrLf &
      "\P{name} Matches text not included in groups and block ranges specified in {name}. " & vbCrLf &
      "\w Matches any word character. " & vbCrLf &
      "\W Matches any nonword character." & vbCrLf &
      "\s Matches any white-space character." & vbCrLf &
      "\S Matches any non-white-space character." & vbCrLf &
      "\d Matches any decimal digit." & vbCrLf &
      "\D Matches any nondigit."
    ' \b is also listed under Escapes. There it means backspace inside a [] class, and here it
    ' means a word boundary, so the two entries describe different contexts.
    Assertions = "^ Specifies that the match must occur at the beginning of the string." & vbCrLf &
      "$ Specifies that the match must occur at the end of the string." & vbCrLf &
      "\A Specifies that the match must occur at the beginning of the string." & vbCrLf &
      "\Z Specifies that the match must occur at the end of the string or before \n at the end of the string." & vbCrLf &
      "\z Specifies that the match must occur at the end of the string." & vbCrLf &
      "\G Specifies that the match must occur at the point where the previous match ended." & vbCrLf &
      "\b Specifies that the match must occur on a boundary between \w (alphanumeric) and \W (nonalphanumeric) characters." & vbCrLf &
      "\B Specifies that the match must not occur on a \b boundary. "
    ' Alternation with "|" is grouped with the quantifiers in this text.
    Quantifiers = "* Specifies zero or more matches; for example, \w* or (abc)*. Equivalent to {0,}." & vbCrLf &
      "+ Specifies one or more matches; for example, \w+ or (abc)+. Equivalent to {1,}. " & vbCrLf &
      "? Specifies zero or one matches; for example, \w? or (abc)?. Equivalent to {0,1}. " & vbCrLf &
      "| Matches any one of the terms separated by the vertical bar character. The leftmost successful match wins." & vbCrLf &
      "{n} Specifies exactly n matches; for example, (pizza){2}. " & vbCrLf &
      "{n,} Specifies at least n matches; for example, (abc){2,}. " & vbCrLf &
      "{n,m} Specifies at least n, but no more than m, matches. " & vbCrLf &
      "*? Specifies the first match that consumes as few repeats as possible (equivalent to lazy *). " & vbCrLf &
      "+? Specifies as few repeats as possible, but at least one (equivalent to lazy +). " & vbCrLf &
      "?? Specifies zero repeats if possible, or one (lazy ?). " & vbCrLf &
      "{n}? Equivalent to {n} (lazy {n}). " & vbCrLf &
      "{n,}? Specifies as few repeats as possible, but at least n (lazy {n,}). " & vbCrLf &
      "{n,m}? Specifies as few repeats as possible between n and m (lazy {n,m}). "
  End Sub
End Module
