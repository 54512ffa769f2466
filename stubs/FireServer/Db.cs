// Part of the stand-in for the fire-alarm server (which these machines lack): the SQLite file that
// holds its users and its system log. Created with its tables when missing; the users are seeded from
// users.txt beside the database file ("name password" a line) while the users table is empty.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using Mono.Data.Sqlite;

namespace FireServer
{
    internal sealed class Db
    {
        public const string TimeFormat = "yyyy-MM-dd HH:mm:ss";

        private readonly SqliteConnection con;
        private readonly object gate = new object();

        public Db(string path)
        {
            string full = Path.GetFullPath(path);
            con = new SqliteConnection("Data Source=" + full);
            con.Open();
            Exec("create table if not exists users(name text primary key, password text)");
            Exec("create table if not exists syslog(user text, action text, content text, controller text, atime text)");
            if (Convert.ToInt32(Scalar("select count(*) from users")) == 0)
                SeedUsers(Path.Combine(Path.GetDirectoryName(full), "users.txt"));
        }

        private void SeedUsers(string file)
        {
            if (!File.Exists(file))
            {
                Console.WriteLine("No users yet and no {0}: nobody can log in.", file);
                return;
            }
            int n = 0;
            foreach (string raw in File.ReadAllLines(file))
            {
                string line = raw.Trim();
                if (line.Length == 0 || line.StartsWith("#")) continue;
                string[] w = line.Split(new[] { ' ', '\t' }, 2, StringSplitOptions.RemoveEmptyEntries);
                Exec("insert or replace into users(name, password) values(@n, @p)",
                     "@n", w[0], "@p", w.Length > 1 ? w[1].Trim() : "");
                n++;
            }
            Console.WriteLine("Seeded {0} user(s) from {1}", n, file);
        }

        public bool CheckUser(string name, string password)
        {
            object v = Scalar("select count(*) from users where name = @n and password = @p", "@n", name, "@p", password);
            return Convert.ToInt32(v) > 0;
        }

        public void Log(string user, string action, string content, string controller)
        {
            Exec("insert into syslog(user, action, content, controller, atime) values(@u, @a, @c, @k, @t)",
                 "@u", user, "@a", action, "@c", content, "@k", controller,
                 "@t", DateTime.Now.ToString(TimeFormat, CultureInfo.InvariantCulture));
        }

        /// <summary>Runs the SQL as given; each row as user, action, content, controller, atime.</summary>
        public List<string[]> QueryLog(string sql)
        {
            var rows = new List<string[]>();
            lock (gate)
            {
                using (var cmd = new SqliteCommand(sql, con))
                using (var r = cmd.ExecuteReader())
                {
                    string[] names = { "user", "action", "content", "controller", "atime" };
                    var idx = new int[names.Length];
                    for (int i = 0; i < names.Length; i++)
                    {
                        idx[i] = -1;
                        for (int c = 0; c < r.FieldCount; c++)
                            if (string.Equals(r.GetName(c), names[i], StringComparison.OrdinalIgnoreCase)) idx[i] = c;
                    }
                    while (r.Read())
                    {
                        var row = new string[names.Length];
                        for (int i = 0; i < names.Length; i++)
                        {
                            object v = idx[i] < 0 || r.IsDBNull(idx[i]) ? null : r.GetValue(idx[i]);
                            row[i] = v is DateTime ? ((DateTime)v).ToString(TimeFormat, CultureInfo.InvariantCulture)
                                                   : Convert.ToString(v, CultureInfo.InvariantCulture) ?? "";
                        }
                        rows.Add(row);
                    }
                }
            }
            return rows;
        }

        public void Close()
        {
            lock (gate) con.Close();
        }

        private void Exec(string sql, params object[] args)
        {
            lock (gate)
                using (var cmd = Command(sql, args)) cmd.ExecuteNonQuery();
        }

        private object Scalar(string sql, params object[] args)
        {
            lock (gate)
                using (var cmd = Command(sql, args)) return cmd.ExecuteScalar();
        }

        // args: name, value, name, value, ...
        private SqliteCommand Command(string sql, object[] args)
        {
            var cmd = new SqliteCommand(sql, con);
            for (int i = 0; i + 1 < args.Length; i += 2)
                cmd.Parameters.Add(new SqliteParameter((string)args[i], args[i + 1] ?? ""));
            return cmd;
        }
    }
}
