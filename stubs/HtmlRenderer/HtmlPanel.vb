' Stand-in for TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel: a plain control showing the text it is given.
