using System;
using System.Linq;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using ScriptBuilding;
using Xunit;

namespace CSTests.ScriptBuildingTests
{
    /// <summary>
    /// Starts the SQL Server stand-in (stubs/SqlServer, schema 026_DAL/db) on a free 127.0.0.1 port and
    /// points NMApp.Registry, which the script table's service reads its connection from, at it.
    /// </summary>
    public class ScriptDbFixture : IDisposable
    {
        private readonly string _folder = Path.Combine(Path.GetTempPath(), "script_" + Guid.NewGuid().ToString("N"));
        private readonly Process _proc;

        public ScriptDbFixture()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            var d = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory);
            while (d != null && !File.Exists(Path.Combine(d.FullName, "SelbeNor.sln"))) d = d.Parent;
            string root = d?.FullName ?? Directory.GetCurrentDirectory();
            string dll = Path.Combine(root, "stubs", "SqlServer", "bin", "Debug", "net10.0", "SqlServerStandIn.dll");
            _proc = Process.Start(new ProcessStartInfo("dotnet", "\"" + dll + "\" --port " + port + " --data \"" + _folder + "\"")
            { UseShellExecute = false, WorkingDirectory = root });
            try
            {
                DateTime until = DateTime.Now.AddSeconds(30);
                // Polls every 200 ms for up to 30 seconds. It gives up early if the process has
                // already exited, so a crash at start fails fast instead of waiting out the
                // timeout.
                while (true)
                {
                    try { using (var c = new TcpClient()) c.Connect(IPAddress.Loopback, port); break; }
                    catch (SocketException)
                    {
                        if (DateTime.Now > until || _proc.HasExited) throw new InvalidOperationException("SQL Server stand-in did not start: " + dll);
                        Thread.Sleep(200);
                    }
                }
                var reg = new NMApp.Registry { ServerName = "127.0.0.1," + port, Database = "SelbeNor", User_Id = "sa", PasswordV8 = "sa" };
                foreach (var p in new[] { "ServerName", "Database", "User_Id", "PasswordV8" }) reg.SaveOne(p);
                DAL.OBJ.MsgScript.DB.RefreshConnectionSettings();
            }
            catch
            {
                // A throwing constructor leaves no fixture object for xUnit to dispose later, so
                // the started process and folder are cleaned up here before rethrowing.
                Dispose();
                throw;
            }
        }

        public void Dispose()
        {
            // Every cleanup error is swallowed. If an earlier step throws, the later ones are
            // skipped.
            try { if (!_proc.HasExited) _proc.Kill(); _proc.WaitForExit(5000); Directory.Delete(_folder, true); } catch { }
        }
    }

    /// <summary>
    /// The user's VB mapping script, stored a line a row in MsgScripts, compiled and run on a decoded message.
    /// </summary>
    public class MappingScriptTests : IClassFixture<ScriptDbFixture>
    {
        [Fact]
        public void SavedScript_IsCompiledAndRunOnTheMessage()
        {
            var sb = MappingScriptBuilder.Inst;
            sb.Init();
            // On message "x1234", Mid(message, 2, 3) gives "123", so MemberName becomes "Guest
            // 123". Custom1 ends up "5", the message length, so GetMessagePart('none') contributes
            // nothing.
            sb.SaveCode("mb.MemberName = 'Guest ' & Mid(message, 2, 3)\r\nmb.Custom1 = mb.GetMessagePart('none') & message.Length\r\n");
            // The second Init reloads the code just saved, so the script that runs is the one read
            // back from the database.
            sb.Init();
            Assert.True(sb.ShouldMap);
            var mb = new MsgDecoding.Decoding.MessageWithItem();
            sb.SetMessageBase(mb, "x1234");
            Assert.Equal("Guest 123", mb.MemberName);
            Assert.Equal("5", mb.Custom1);
        }

        [Fact]
        public void ScriptThatDoesNotCompile_ReportsItsErrors_AndRunsNothing()
        {
            string serr = "";
            // A failed compile sets serr to "Compile Errors" and returns the result carrying the
            // errors. Running the same code returns null.
            var res = MappingScriptBuilder.Inst.CompileCode("mb.NoSuchPart = 1", ref serr);
            Assert.Equal("Compile Errors", serr);
            Assert.Contains(res.Errors.Cast<System.CodeDom.Compiler.CompilerError>(), e => e.ErrorText.Contains("NoSuchPart"));
            Assert.Null(MappingScriptBuilder.Inst.RunCode("mb.NoSuchPart = 1", new object[] { new MsgDecoding.Decoding.MessageWithItem(), "" }));
        }

        [Fact]
        public void SaveCode_OverwritesStoredRowsInOrder_SkipsBlankLines_AndDeletesTheRest()
        {
            var sb = MappingScriptBuilder.Inst;
            sb.Init();
            // The blank line between the CRLFs is dropped, and a bare LF also ends a line.
            // Reloading rejoins the three stored lines with a CRLF after each.
            sb.SaveCode("Dim a = 1\r\n\r\nDim b = 2\nDim c = 3");
            sb.Init();
            Assert.Equal("Dim a = 1\r\nDim b = 2\r\nDim c = 3\r\n", sb.Code);
            sb.SaveCode("Dim d = 4\r\n");
            sb.Init();
            Assert.Equal("Dim d = 4\r\n", sb.Code);
            // Saving one line after three leaves a single row, so the surplus rows are deleted,
            // not just left behind.
            Assert.Single(DAL.OBJ.MsgScript.DB.GetAll());
            // These saves go from three rows down to one and back up to two, checking that rows
            // are overwritten in order and trimmed when the script shrinks.
            sb.SaveCode("Dim e = 5\r\nDim f = 6\r\nDim g = 7");
            sb.SaveCode("Dim h = 8");
            sb.SaveCode("Dim i = 9\r\nDim j = 10");
            sb.Init();
            Assert.Equal("Dim i = 9\r\nDim j = 10\r\n", sb.Code);
        }
    }
}
