' Stand-in for ScintillaNET.Scintilla: a plain text-editing control.
