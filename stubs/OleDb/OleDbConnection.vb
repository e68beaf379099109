' Stand-in for System.Data.OleDb over SQLite (Mono.Data.Sqlite).
