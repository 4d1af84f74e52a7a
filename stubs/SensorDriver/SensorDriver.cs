// Stand-in for the USB RF power sensor and its Windows driver DLL (the LB_/PP_ driver declarations), which can't be
// had here: a simulated sensor. It holds every function, enum and struct the parts call, in the shape they call them:
// LB_API2_Declarations, a VB standard module in the global namespace (so bare names work in VB); LB2_Declarations and
// Gbl_Library.LB2_Declarations are the same members under the other names the parts use.
//
// Settings (environment variables, read on every call):
//   SENSOR_SIM_FILE  text file of the simulated sensors and their input signals, re-read whenever it changes (so the
//                    input of a running program can be changed). Without it, two sensors:
//                    sn=100101 model=LB480A addr=1 (CW, -10 dBm) and sn=200102 model=LB589A addr=2 (0 dBm pulses of
//                    10 us every 100 us). A file that does not exist means no sensors.
//   SENSOR_SIM_DIR   folder of the state kept in files (default: SensorSim in the user's local application data):
//                    addresses.txt (address and cal due date changes, by serial; shared by every program, re-read when
//                    it changes), <SN>.ini (LB_WriteStateToINI), <SN>.registers (LB_Store, LB_Recall: registers 0-9),
//                    <SN>.states (named states). Saved states are "[name]" lines followed by "setting=value" lines.
//
// Sensors file: one sensor a line, in index order, as key=value words; '#' starts a comment. Keys (default):
//   sn (the index as 6 digits)  model (LB479A)  addr (the index)  fw (SIM-1.00)  conn (N_TYPE)
//   power   pulse-top power, or the CW power, dBm (-10)
//   period, width   pulse period and width, us (0, 0); a width of 0 or >= the period is CW
//   floor   power between the pulses, dBm (-70)
//   noise   reading noise, dB standard deviation for one reading (0.01); averaging divides it by sqrt(count)
//   ttl     1 = a TTL trigger reaches the trigger input, 0 = none: external-trigger measurements time out (1)
//   filter, trigger, recorder, calwty, bestmatch   installed options, 1 or 0 (1, 1, 1, 1, 0)
//   wty, calopt, caldue   warranty and cal option expiry, cal due date, yy/mm/dd (30/12/31, 30/12/31, 27/01/01)
//   Example line:  sn=123456 model=LB559A addr=7 power=-3.5 period=1000 width=250 ttl=0
//
// Measurements follow the signal and the settings: response correction (interpolated at the frequency), offset,
// duty-cycle correction (CW), averaging, extended averaging, max hold, units (50 ohms, or 75 ohms when set), relative
// units against the CW or pulse reference, pass/fail against the limits. Time zero of a burst or a trace is the
// pulse's rising edge (the trigger).
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using Microsoft.VisualBasic.CompilerServices;
using static LB_API2_Declarations.FEATURE_STATE;
using static LB_API2_Declarations.PWR_UNITS;

[StandardModule]
public abstract class LB_API2_Declarations
{
    protected LB_API2_Declarations() { }

    public static double MIN_FREQ = 1e7, MAX_FREQ = 8e9;   // Hz

    public enum FEATURE_STATE { ST_OFF = 0, ST_ON = 1 }
    public enum PWR_UNITS { DBM, DBW, DBKW, DBUV, DBMV, DBV, W, V, DBREL }
    public enum LIMIT_STYLE { LIMITS_OFF = 0, LS_NONE = 0, SINGLE_SIDED = 1, DOUBLE_SIDED = 2 }
    public enum SS_RULE { PASS_LT, PASS_LTE, PASS_GT, PASS_GTE }
    public enum DS_RULE { PASS_BETWEEN_EXC, PASS_BETWEEN_INC, PASS_OUTSIDE_EXC, PASS_OUTSIDE_INC }
    public enum PASS_FAIL_RESULT { NO_DETERMINATION, PASS, FAIL }
    public enum MODEL_NUMBER
    {
        LB478A, LB479A, LB480A, LB559A, LB579A, LB589A, LB679A, LB680A, MNUknwn,
        MODEL_LB478A = 0, MODEL_LB479A, MODEL_LB480A, MODEL_LB559A, MODEL_LB579A, MODEL_LB589A, MODEL_LB679A, MODEL_LB680A
    }
    public enum CONN_TYPES { NOT_SET, N_TYPE, SMA, K_TYPE }
    public enum AVG_MODE { AVG_OFF, AVG_REPEAT, AVG_MOVING }
    public enum TRIGGER_SOURCE { INT_AUTO_LEVEL, INT_MANUAL_LEVEL, EXT_TTL }
    public enum FLT_CO_FREQ { FLT_UNK, FLT_100KHZ, FLT_300KHZ, FLT_1MHZ, FLT_3MHZ, FLT_10MHZ }
    public enum FLT_POLES { ONE_POLE, TWO_POLES }
    public enum MARKER_MODE { MKR_OFF, NORMAL_MKR, DELTA_MKR }
    public enum LB_IN_USE_STATUS { LB_NOT_IN_USE, LB_IN_USE }

    public struct SDByte
    {
        public int DeviceIndex, DeviceAddress;
        public byte SNByte0, SNByte1, SNByte2, SNByte3, SNByte4, SNByte5;
        public string SN() => new string(new[] { (char)SNByte0, (char)SNByte1, (char)SNByte2, (char)SNByte3, (char)SNByte4, (char)SNByte5 });
    }
    public struct ResponsePoints { public double Frequency, Amplitude; }   // Hz, dB
    public struct Peak { public int trIdx; public double value; }          // trace index, dBm

    // ---- The simulated sensors ----

    // One sensor's settings: what the Set functions store, and what the INI, registers and named states save.
    sealed class Cfg
    {
        public double Freq = 1e9; public PWR_UNITS Units; public int Avgs = 1;
        public double Offset; public FEATURE_STATE OffsetOn; public ResponsePoints[] Resp = new ResponsePoints[0]; public FEATURE_STATE RespOn;
        public double DcPct = 100; public FEATURE_STATE DcOn;
        public double CwRef; public PWR_UNITS CwRefU;
        public double PRefPulse, PRefPeak, PRefAvg, PRefDc; public PWR_UNITS PRefU;
        public LIMIT_STYLE Lim; public double SsLim; public PWR_UNITS SsU; public SS_RULE SsRule;
        public double DsLo, DsHi; public PWR_UNITS DsU; public DS_RULE DsRule;
        public FEATURE_STATE AntiAlias, AutoPulse = ST_ON; public double PulseCrit = 3;
        public FEATURE_STATE TtlIn, TtlInInv, TtlOut, TtlOutInv; public int TtlTimeOut = 1000;
        public double RecZero = -20, RecOne = -10; public PWR_UNITS RecU; public FEATURE_STATE RecOn;
        public int ExtAvg = 10; public FEATURE_STATE ExtAvgOn, MaxHoldOn, Ohms75;
        public int Mode = 1;   // last measurement: 1 = CW, 3 = pulse
        public int TrAvgs = 1; public AVG_MODE AvgMode; public double TrigLevel = -20; public TRIGGER_SOURCE TrigSrc;
        public FLT_CO_FREQ Filter = FLT_CO_FREQ.FLT_10MHZ; public FLT_POLES Poles;
        public int SweepDelay, DelayMode, SweepTime = 200, PpTimeOut = 1000; public double MeasThr = -40;

        static readonly FieldInfo[] Fields = typeof(Cfg).GetFields();
        static string Str(object v) => v is double x ? x.ToString("G17", CultureInfo.InvariantCulture)
            : v is ResponsePoints[] r ? string.Join(",", r.Select(p => Str(p.Frequency) + ":" + Str(p.Amplitude)))
            : Convert.ToInt32(v).ToString(CultureInfo.InvariantCulture);
        public string Save() => string.Concat(Fields.Select(f => f.Name + "=" + Str(f.GetValue(this)) + "\n"));
        public static Cfg Load(string text)
        {
            var c = new Cfg();
            foreach (var l in text.Split('\n'))
            {
                int i = l.IndexOf('=');
                var f = i > 0 ? Array.Find(Fields, x => x.Name == l.Substring(0, i)) : null;
                if (f == null) continue;
                string v = l.Substring(i + 1).Trim();
                f.SetValue(c, f.FieldType == typeof(double) ? Num(v)
                    : f.FieldType == typeof(ResponsePoints[]) ? v.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries)
                        .Select(p => new ResponsePoints { Frequency = Num(p.Split(':')[0]), Amplitude = Num(p.Split(':')[1]) }).ToArray()
                    : f.FieldType.IsEnum ? Enum.ToObject(f.FieldType, int.Parse(v)) : (object)int.Parse(v));
            }
            return c;
        }
    }

    // One sensor: identity and input signal from the sensors file, settings and what it measured.
    sealed class Dev
    {
        public readonly string SN; public int Index, Addr; public MODEL_NUMBER Model; public string Fw; public CONN_TYPES Conn;
        public FEATURE_STATE[] Opt; public int[] Wty, CalOpt, CalDue;
        public double Power, Period, Width, Floor, Noise; public bool Ttl;
        public Cfg C = new Cfg(); public bool InUse; public readonly Random Rnd;
        public readonly List<double>[] Ext = { new List<double>(), new List<double>(), new List<double>(), new List<double>() };
        public readonly double[] Max = new double[4];
        public double[] Trace, Ana; public int AnaAt; public double T0, Dt;   // current trace, analysis trace = Trace[AnaAt...], us
        public readonly MARKER_MODE[] MMode = { MARKER_MODE.NORMAL_MKR, MARKER_MODE.NORMAL_MKR, MARKER_MODE.NORMAL_MKR, MARKER_MODE.NORMAL_MKR };
        public readonly int[] MIdx = { 0, TraceLen - 1, 0, 0 };   // marker positions in the analysis trace
        /// <summary>
        /// Random is seeded from a hash of the serial number, so a given sensor produces the same
        /// noise sequence, and so the same readings for the same calls and settings, on every run
        /// of the program. This stub does this; a real sensor measuring a physical signal does not
        /// give repeatable readings from run to run.
        /// </summary>
        public Dev(string sn) { SN = sn; Rnd = new Random(sn.Aggregate(17, (h, ch) => h * 31 + ch)); ResetMax(); }
        public void ResetMax() { for (int i = 0; i < Max.Length; i++) Max[i] = double.NegativeInfinity; }
        public void Load(Dictionary<string, string> p, Dictionary<string, string> o)
        {
            Func<string, string, string> s = (k, def) => o != null && o.ContainsKey(k) ? o[k] : p.ContainsKey(k) ? p[k] : def;
            Func<string, double, double> num = (k, def) => Num(s(k, def.ToString(CultureInfo.InvariantCulture)));
            Func<string, string, int[]> day = (k, def) => s(k, def).Split('/').Select(int.Parse).ToArray();
            Addr = int.Parse(s("addr", Index.ToString()));
            Model = (MODEL_NUMBER)Enum.Parse(typeof(MODEL_NUMBER), s("model", "LB479A"), true);
            Fw = s("fw", "SIM-1.00"); Conn = (CONN_TYPES)Enum.Parse(typeof(CONN_TYPES), s("conn", "N_TYPE"), true);
            Power = num("power", -10); Period = num("period", 0); Width = num("width", 0); Floor = num("floor", -70);
            Noise = num("noise", 0.01); Ttl = s("ttl", "1") == "1";
            Opt = new[] { "filter", "trigger", "recorder", "calwty", "bestmatch" }.Select((n, i) => s(n, i < 4 ? "1" : "0") == "1" ? ST_ON : ST_OFF).ToArray();
            Wty = day("wty", "30/12/31"); CalOpt = day("calopt", "30/12/31"); CalDue = day("caldue", "27/01/01");
        }
    }

    static readonly object Sync = new object();
    static readonly string[] Defaults = { "sn=100101 model=LB480A addr=1 power=-10", "sn=200102 model=LB589A addr=2 power=0 period=100 width=10" };
    static readonly Dictionary<string, Dev> known = new Dictionary<string, Dev>();   // by serial, kept while the file changes
    static List<Dev> devs;
    static Dictionary<string, Dictionary<string, string>> over;                        // addresses.txt, by serial
    static string sourcesKey; static DateTime fileTime, addrTime;

    static string Env(string n) { var v = Environment.GetEnvironmentVariable(n); return string.IsNullOrEmpty(v) ? null : v; }
    static string StateFile(string name) => Path.Combine(Env("SENSOR_SIM_DIR")
        ?? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SensorSim"), name);
    static DateTime Stamp(string p) => File.Exists(p) ? File.GetLastWriteTimeUtc(p) : DateTime.MinValue;
    static string Key(string sn) => sn.Trim().ToUpperInvariant();
    static double Num(string s) => double.Parse(s, CultureInfo.InvariantCulture);

    static List<Dictionary<string, string>> Parse(IEnumerable<string> lines)
    {
        var list = new List<Dictionary<string, string>>();
        foreach (var l in lines)
        {
            var d = new Dictionary<string, string>();
            foreach (var w in l.Split('#')[0].Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries))
                if (w.IndexOf('=') > 0) d[w.Substring(0, w.IndexOf('=')).ToLowerInvariant()] = w.Substring(w.IndexOf('=') + 1);
            if (d.Count > 0) list.Add(d);
        }
        return list;
    }

    // Reads the sensors file and addresses.txt again when either changed (or the settings point elsewhere).
    static void Refresh()
    {
        string file = Env("SENSOR_SIM_FILE"), addrs = StateFile("addresses.txt"), k = file + "|" + addrs;
        if (k != sourcesKey) { sourcesKey = k; known.Clear(); devs = null; }
        DateTime ft = file == null ? DateTime.MinValue : Stamp(file), at = Stamp(addrs);
        // A file changed within the last second is read again on every call: two changes may share a time stamp.
        if (devs != null && ft == fileTime && at == addrTime && (DateTime.UtcNow - (ft > at ? ft : at)).TotalSeconds > 1) return;
        try
        {
            var lines = file == null ? Defaults : File.Exists(file) ? File.ReadAllLines(file) : new string[0];
            over = Parse(File.Exists(addrs) ? File.ReadAllLines(addrs) : new string[0]).Where(o => o.ContainsKey("sn"))
                .GroupBy(o => Key(o["sn"])).ToDictionary(g => g.Key, g => g.Last());
            var list = new List<Dev>();
            foreach (var p in Parse(lines))
            {
                string sn = ((p.ContainsKey("sn") ? p["sn"] : (list.Count + 1).ToString("D6")) + "      ").Substring(0, 6);
                if (!known.TryGetValue(Key(sn), out var d)) known[Key(sn)] = d = new Dev(sn);
                if (list.Contains(d)) continue;
                d.Index = list.Count + 1;
                d.Load(p, over.TryGetValue(Key(sn), out var o) ? o : null);
                list.Add(d);
            }
            devs = list; fileTime = ft; addrTime = at;
        }
        catch (Exception ex) when (ex is IOException || ex is FormatException || ex is ArgumentException || ex is IndexOutOfRangeException)
        {
            Trace.WriteLine("Simulated sensor: " + ex.Message);
            if (devs == null) devs = new List<Dev>();
        }
    }

    // Keeps an address or cal due date change in addresses.txt, where every program sees it.
    static void Keep(Dev d, string k, string v)
    {
        string id = Key(d.SN), path = StateFile("addresses.txt"), tmp = path + ".tmp";
        if (!over.TryGetValue(id, out var o)) over[id] = o = new Dictionary<string, string> { ["sn"] = d.SN.Trim() };
        o[k] = v;
        Directory.CreateDirectory(Path.GetDirectoryName(path));
        File.WriteAllLines(tmp, over.Values.Select(x => string.Join(" ", x.Select(e => e.Key + "=" + e.Value))));
        File.Delete(path); File.Move(tmp, path);
        addrTime = Stamp(path);
    }

    static Dev ByAddr(int addr) { Refresh(); return devs.FirstOrDefault(d => d.Addr == addr); }
    static Dev ByIndex(int idx) { Refresh(); return idx >= 1 && idx <= devs.Count ? devs[idx - 1] : null; }
    static Dev BySerial(string sn) { Refresh(); return sn == null ? null : devs.FirstOrDefault(d => Key(d.SN) == Key(sn)); }
    static Cfg CfgAt(int addr) => ByAddr(addr)?.C;
    static int ResultOf(object found) => found == null ? -1 : 1;
    static bool Ok(object e) => Enum.IsDefined(e.GetType(), e);
    static int Set(int addr, bool valid, Action<Cfg> set) { lock (Sync) { var c = CfgAt(addr); if (c == null || !valid) return -1; set(c); return 1; } }
    static int Get<T>(int addr, ref T v, Func<Cfg, T> get) { lock (Sync) { var c = CfgAt(addr); if (c != null) v = get(c); return ResultOf(c); } }
    static unsafe void Ascii(string s, byte* p, int len) { for (int i = 0; i < Math.Min(len, s.Length); i++) p[i] = (byte)s[i]; }

    // ---- Discovery, addressing, identity ----

    public static int LB_SensorCnt() { lock (Sync) { Refresh(); return devs.Count; } }
    public static unsafe int LB_SensorList(ref SDByte first, int count)
    {
        lock (Sync)
        {
            Refresh();
            int n = Math.Min(count, devs.Count);
            if (n <= 0) return -1;
            fixed (SDByte* p = &first)
                for (int i = 0; i < n; i++)
                {
                    string s = devs[i].SN;
                    p[i] = new SDByte { DeviceIndex = devs[i].Index, DeviceAddress = devs[i].Addr, SNByte0 = (byte)s[0], SNByte1 = (byte)s[1],
                        SNByte2 = (byte)s[2], SNByte3 = (byte)s[3], SNByte4 = (byte)s[4], SNByte5 = (byte)s[5] };
                }
            return n;
        }
    }
    public static int LB_GetAddress_SN(string sn) { lock (Sync) return BySerial(sn)?.Addr ?? -1; }
    public static int LB_GetAddress_Idx(int idx) { lock (Sync) return ByIndex(idx)?.Addr ?? -1; }
    static int SetAddress(Dev d, int addr)
    {
        // An address that another sensor holds is refused (LB_AddressConflictExists reports conflicts from the file).
        if (d == null || addr < 1 || addr > 255 || devs.Any(o => o != d && o.Addr == addr)) return -1;
        d.Addr = addr; Keep(d, "addr", addr.ToString()); return 1;
    }
    public static int LB_SetAddress_Idx(int idx, int newAddr) { lock (Sync) return SetAddress(ByIndex(idx), newAddr); }
    public static int LB_SetAddress_SN(string sn, int newAddr) { lock (Sync) return SetAddress(BySerial(sn), newAddr); }
    public static int LB_ChangeAddress(int oldAddr, int newAddr) { lock (Sync) return SetAddress(ByAddr(oldAddr), newAddr); }
    public static int LB_GetIndex_Addr(int addr) { lock (Sync) return ByAddr(addr)?.Index ?? -1; }
    public static int LB_GetIndex_SN(string sn) { lock (Sync) return BySerial(sn)?.Index ?? -1; }
    public static int LB_AddressConflictExists() { lock (Sync) { Refresh(); return devs.GroupBy(d => d.Addr).Any(g => g.Count() > 1) ? 1 : 0; } }
    public static int LB_WillAddressConflict(int addr) { lock (Sync) { Refresh(); return addr < 1 || addr > 255 ? -1 : devs.Any(d => d.Addr == addr) ? 1 : 0; } }
    public static int LB_BlinkLED_Idx(int idx) { lock (Sync) return ResultOf(ByIndex(idx)); }
    public static int LB_BlinkLED_Addr(int addr) { lock (Sync) return ResultOf(ByAddr(addr)); }
    public static int LB_BlinkLED_SN(string sn) { lock (Sync) return ResultOf(BySerial(sn)); }
    public static unsafe int LB_GetFirmwareVersion(int addr, ref byte buf0, int len)
    {
        lock (Sync) { var d = ByAddr(addr); if (d == null || len < 1) return -1; fixed (byte* p = &buf0) Ascii(d.Fw, p, len); return 1; }
    }
    public static unsafe int LB_DriverVersion(ref byte buf0, int len)   // the driver's own version, ASCII in len bytes
    {
        if (len < 1) return -1;
        fixed (byte* p = &buf0) Ascii("SIM-DRV 1.00", p, len);
        return 1;
    }
    public static int LB_GetModelNumber_SN(string sn, ref MODEL_NUMBER mn) { lock (Sync) { var d = BySerial(sn); if (d != null) mn = d.Model; return ResultOf(d); } }
    public static int LB_GetModelNumber_Idx(int idx, ref MODEL_NUMBER mn) { lock (Sync) { var d = ByIndex(idx); if (d != null) mn = d.Model; return ResultOf(d); } }
    public static int LB_GetModelNumber_Addr(int addr, ref MODEL_NUMBER mn) { lock (Sync) { var d = ByAddr(addr); if (d != null) mn = d.Model; return ResultOf(d); } }
    public static unsafe int LB_GetSerNo_Idx(int idx, ref byte buf0) { lock (Sync) { var d = ByIndex(idx); if (d != null) fixed (byte* p = &buf0) Ascii(d.SN, p, 6); return ResultOf(d); } }
    public static unsafe int LB_GetSerNo_Addr(int addr, ref byte buf0) { lock (Sync) { var d = ByAddr(addr); if (d != null) fixed (byte* p = &buf0) Ascii(d.SN, p, 6); return ResultOf(d); } }
    public static int LB_IsSensorConnected_SN(string sn) { lock (Sync) return BySerial(sn) == null ? 0 : 1; }
    public static int LB_IsSensorConnected_Addr(int addr) { lock (Sync) return ByAddr(addr) == null ? 0 : 1; }
    static int Use(Dev d, bool inUse) { if (d != null) d.InUse = inUse; return ResultOf(d); }
    public static int LB_InitializeSensor_Idx(int idx) { lock (Sync) return Use(ByIndex(idx), true); }
    public static int LB_InitializeSensor_Addr(int addr) { lock (Sync) return Use(ByAddr(addr), true); }
    public static int LB_InitializeSensor_SN(string sn) { lock (Sync) return Use(BySerial(sn), true); }
    public static int LB_UninitializeSensor_SN(string sn) { lock (Sync) return Use(BySerial(sn), false); }
    public static int LB_IsDeviceInUse_Idx(int idx) { lock (Sync) { var d = ByIndex(idx); return d == null ? -1 : (int)(d.InUse ? LB_IN_USE_STATUS.LB_IN_USE : LB_IN_USE_STATUS.LB_NOT_IN_USE); } }

    // ---- Options and calibration information ----

    static int Option(string sn, int i, ref FEATURE_STATE fs) { lock (Sync) { var d = BySerial(sn); if (d != null) fs = d.Opt[i]; return ResultOf(d); } }
    public static int LB_GetFilterOpt(string sn, ref FEATURE_STATE fs) => Option(sn, 0, ref fs);
    public static int LB_GetTriggerOpt(string sn, ref FEATURE_STATE fs) => Option(sn, 1, ref fs);
    public static int LB_GetRecorderOutOption(string sn, ref FEATURE_STATE fs) => Option(sn, 2, ref fs);
    public static int LB_GetCalAndWtyOption(string sn, ref FEATURE_STATE fs) => Option(sn, 3, ref fs);
    public static int LB_GetBestMatchOpt(string sn, ref FEATURE_STATE fs) => Option(sn, 4, ref fs);
    public static int LB_GetConnectorOption(string sn, ref CONN_TYPES ct) { lock (Sync) { var d = BySerial(sn); if (d != null) ct = d.Conn; return ResultOf(d); } }
    static int Day(string sn, int which, ref int yy, ref int mm, ref int dd)
    {
        lock (Sync)
        {
            var d = BySerial(sn); if (d == null) return -1;
            var v = which == 0 ? d.Wty : which == 1 ? d.CalOpt : d.CalDue;
            yy = v[0]; mm = v[1]; dd = v[2]; return 1;
        }
    }
    public static int LB_GetWtyOptExpDate(string sn, ref int yy, ref int mm, ref int dd) => Day(sn, 0, ref yy, ref mm, ref dd);
    public static int LB_GetCalOptExpDate(string sn, ref int yy, ref int mm, ref int dd) => Day(sn, 1, ref yy, ref mm, ref dd);
    public static int LB_GetCalDueDate(string sn, ref int yy, ref int mm, ref int dd) => Day(sn, 2, ref yy, ref mm, ref dd);
    public static int LB_SetCalDueDate(string sn, int yy, int mm, int dd)
    {
        lock (Sync)
        {
            var d = BySerial(sn); if (d == null || yy < 0 || yy > 99 || mm < 1 || mm > 12 || dd < 1 || dd > 31) return -1;
            d.CalDue = new[] { yy, mm, dd }; Keep(d, "caldue", $"{yy:D2}/{mm:D2}/{dd:D2}"); return 1;
        }
    }

    // ---- Basic setup ----

    public static int LB_SetFrequency(int addr, double hz) => Set(addr, hz > 0, c => c.Freq = hz);
    public static int LB_GetFrequency(int addr, ref double hz) => Get(addr, ref hz, c => c.Freq);
    public static int LB_SetMeasurementPowerUnits(int addr, PWR_UNITS u) => Set(addr, Ok(u), c => c.Units = u);
    public static int LB_GetMeasurementPowerUnits(int addr, ref PWR_UNITS u) => Get(addr, ref u, c => c.Units);
    public static int LB_SetAverages(int addr, int n) => Set(addr, n >= 1, c => c.Avgs = n);
    public static int LB_GetAverages(int addr, ref int n) => Get(addr, ref n, c => c.Avgs);

    // ---- Measurements ----

    static double Mw(double dbm) => Math.Pow(10, dbm / 10);
    static double Db(double mw) => 10 * Math.Log10(mw);
    static double Duty(Dev d) => d.Period > 0 && d.Width > 0 && d.Width < d.Period ? d.Width / d.Period : 1;
    static double Gauss(Dev d) => Math.Sqrt(-2 * Math.Log(1 - d.Rnd.NextDouble())) * Math.Cos(2 * Math.PI * d.Rnd.NextDouble());
    static double Noise(Dev d, int avgs) => Gauss(d) * d.Noise / Math.Sqrt(Math.Max(1, avgs));
    static double Interp(ResponsePoints[] r, double f)
    {
        if (r.Length == 0) return 0;
        var s = r.OrderBy(x => x.Frequency).ToArray();
        if (f <= s[0].Frequency) return s[0].Amplitude;
        for (int i = 1; i < s.Length; i++)
            if (f <= s[i].Frequency)
                return s[i - 1].Amplitude + (s[i].Amplitude - s[i - 1].Amplitude) * (f - s[i - 1].Frequency) / (s[i].Frequency - s[i - 1].Frequency);
        return s[s.Length - 1].Amplitude;
    }
    // Offset and response correction, dB.
    static double Corr(Dev d) => (d.C.OffsetOn == ST_ON ? d.C.Offset : 0) + (d.C.RespOn == ST_ON ? Interp(d.C.Resp, d.C.Freq) : 0);
    // Extended averaging and max hold of one reading (slot 0 = CW, 1-3 = pulse, peak, average).
    static double Post(Dev d, int slot, double dbm)
    {
        var q = d.Ext[slot];
        if (d.C.ExtAvgOn == ST_ON) { q.Add(Mw(dbm)); while (q.Count > d.C.ExtAvg) q.RemoveAt(0); dbm = Db(q.Average()); }
        if (d.C.MaxHoldOn == ST_ON) dbm = d.Max[slot] = Math.Max(d.Max[slot], dbm);
        return dbm;
    }
    // 007's conversions (UnitsConversion.vb), 50 ohms; 75 ohms when set.
    static double Ohms(Dev d) => d.C.Ohms75 == ST_ON ? 10 * Math.Log10(1.5) : 0;
    static double FromDbm(Dev d, double v, PWR_UNITS u)
    {
        switch (u)
        {
            case DBW: return v - 30;
            case DBKW: return v - 60;
            case DBUV: return v + 106.9897 + Ohms(d);
            case DBMV: return v + 46.99 + Ohms(d);
            case DBV: return v - 13.01 + Ohms(d);
            case W: return 0.001 * Math.Pow(10, v / 10);
            case V: return Math.Sqrt((d.C.Ohms75 == ST_ON ? 0.075 : 0.05) * Math.Pow(10, v / 10));
            default: return v;
        }
    }
    static double ToDbm(Dev d, double v, PWR_UNITS u)
    {
        switch (u)
        {
            case DBW: return v + 30;
            case DBKW: return v + 60;
            case DBUV: return v - 106.9897 - Ohms(d);
            case DBMV: return v - 46.99 - Ohms(d);
            case DBV: return v + 13.01 - Ohms(d);
            case W: return 10 * Math.Log10(v / 0.001);
            case V: return 10 * Math.Log10(v * v / (d.C.Ohms75 == ST_ON ? 75 : 50) / 0.001);
            default: return v;
        }
    }
    // A reading (dBm) in the units u, relative to the reference when u is DBREL.
    static double Out(Dev d, double dbm, double refValue, PWR_UNITS refUnits, PWR_UNITS u) => u == DBREL ? dbm - ToDbm(d, refValue, refUnits) : FromDbm(d, dbm, u);
    static PASS_FAIL_RESULT Verdict(Dev d, double dbm, double refValue, PWR_UNITS refUnits)
    {
        var c = d.C; bool pass;
        if (c.Lim == LIMIT_STYLE.SINGLE_SIDED)
        {
            double x = Out(d, dbm, refValue, refUnits, c.SsU);
            pass = c.SsRule == SS_RULE.PASS_LT ? x < c.SsLim : c.SsRule == SS_RULE.PASS_LTE ? x <= c.SsLim : c.SsRule == SS_RULE.PASS_GT ? x > c.SsLim : x >= c.SsLim;
        }
        else if (c.Lim == LIMIT_STYLE.DOUBLE_SIDED)
        {
            double x = Out(d, dbm, refValue, refUnits, c.DsU);
            bool inside = x > c.DsLo && x < c.DsHi, insideInc = x >= c.DsLo && x <= c.DsHi;
            pass = c.DsRule == DS_RULE.PASS_BETWEEN_EXC ? inside : c.DsRule == DS_RULE.PASS_BETWEEN_INC ? insideInc
                : c.DsRule == DS_RULE.PASS_OUTSIDE_EXC ? !insideInc : !inside;
        }
        else return PASS_FAIL_RESULT.NO_DETERMINATION;
        return pass ? PASS_FAIL_RESULT.PASS : PASS_FAIL_RESULT.FAIL;
    }
    // Waits for the trigger a measurement needs (kind 1: TTL in when enabled, 2: external burst trigger, 3: a trace's
    // trigger source): 1 when it comes, 0 after the time-out, -1 for no such sensor.
    static int Wait(int addr, int kind)
    {
        var clock = Stopwatch.StartNew();
        for (;;)
        {
            int limit;
            lock (Sync)
            {
                var d = ByAddr(addr); if (d == null) return -1;
                var c = d.C;
                bool ext = kind == 2 || kind == 1 && c.TtlIn == ST_ON || kind == 3 && c.TrigSrc == TRIGGER_SOURCE.EXT_TTL;
                bool level = kind == 3 && c.TrigSrc == TRIGGER_SOURCE.INT_MANUAL_LEVEL;
                if (ext ? d.Ttl : !level || Duty(d) < 1 && c.TrigLevel > d.Floor && c.TrigLevel <= d.Power) return 1;
                limit = kind == 3 ? c.PpTimeOut : c.TtlTimeOut;
            }
            if (clock.ElapsedMilliseconds >= limit) return 0;
            Thread.Sleep(10);
        }
    }
    static int CW(int addr, ref double v, ref PASS_FAIL_RESULT pf)
    {
        int w = Wait(addr, 1); if (w <= 0) return w;
        lock (Sync)
        {
            var d = ByAddr(addr); if (d == null) return -1;
            var c = d.C; double duty = Duty(d);
            double r = Db(duty * Mw(d.Power) + (1 - duty) * Mw(d.Floor)) + Noise(d, c.Avgs) + Corr(d);
            if (c.DcOn == ST_ON) r += Math.Abs(10 * Math.Log10(c.DcPct / 100));
            r = Post(d, 0, r);
            v = Out(d, r, c.CwRef, c.CwRefU, c.Units); pf = Verdict(d, r, c.CwRef, c.CwRefU); c.Mode = 1;
            return 1;
        }
    }
    static int Pulse(int addr, ref double pulse, ref double peak, ref double avg, ref double dc, ref PASS_FAIL_RESULT pf)
    {
        int w = Wait(addr, 1); if (w <= 0) return w;
        lock (Sync)
        {
            var d = ByAddr(addr); if (d == null) return -1;
            var c = d.C; double duty = Duty(d), k = Corr(d);
            double level = c.AutoPulse == ST_ON ? (d.Power + d.Floor) / 2 : d.Power - c.PulseCrit;   // in pulse above this
            bool flat = duty >= 1 || level <= d.Floor;
            double a = Db(duty * Mw(d.Power) + (1 - duty) * Mw(d.Floor));
            double pu = Post(d, 1, (flat ? a : d.Power) + Noise(d, c.Avgs) + k);
            double pk = Post(d, 2, d.Power + Math.Abs(Noise(d, c.Avgs)) + k);
            a = Post(d, 3, a + Noise(d, c.Avgs) + k);
            pulse = Out(d, pu, c.PRefPulse, c.PRefU, c.Units); peak = Out(d, pk, c.PRefPeak, c.PRefU, c.Units); avg = Out(d, a, c.PRefAvg, c.PRefU, c.Units);
            dc = (flat ? 1 : duty) - (c.Units == DBREL ? c.PRefDc : 0);
            pf = Verdict(d, pu, c.PRefPulse, c.PRefU); c.Mode = 3;
            return 1;
        }
    }
    public static int LB_MeasureCW(int addr, ref double v) { var pf = PASS_FAIL_RESULT.NO_DETERMINATION; return CW(addr, ref v, ref pf); }
    public static int LB_MeasureCW_PF(int addr, ref double v, ref PASS_FAIL_RESULT pf) => CW(addr, ref v, ref pf);
    public static int LB_MeasurePulse(int addr, ref double pulse, ref double peak, ref double avg, ref double dc)
    {
        var pf = PASS_FAIL_RESULT.NO_DETERMINATION; return Pulse(addr, ref pulse, ref peak, ref avg, ref dc, ref pf);
    }
    public static int LB_MeasurePulse_PF(int addr, ref double pulse, ref double peak, ref double avg, ref double dc, ref PASS_FAIL_RESULT pf)
        => Pulse(addr, ref pulse, ref peak, ref avg, ref dc, ref pf);
    // Time in the pulses over [0, t] us after the rising edge.
    static double On(Dev d, double t) => Duty(d) >= 1 ? t : Math.Floor(t / d.Period) * d.Width + Math.Min(t - Math.Floor(t / d.Period) * d.Period, d.Width);
    public static int LB_MeasureBurst_DBM(int addr, int delayUs, int timeUs, int trigExt, ref double pk, ref double avg, ref double min)
    {
        int w = Wait(addr, trigExt == 1 ? 2 : 0); if (w <= 0) return w;
        lock (Sync)
        {
            var d = ByAddr(addr); if (d == null || delayUs < 0 || timeUs <= 0) return -1;
            double on = (On(d, delayUs + (double)timeUs) - On(d, delayUs)) / timeUs, k = Corr(d);
            pk = (on > 1e-9 ? d.Power : d.Floor) + Math.Abs(Noise(d, d.C.Avgs)) + k;
            min = (on < 1 - 1e-9 ? d.Floor : d.Power) - Math.Abs(Noise(d, d.C.Avgs)) + k;
            avg = Db(on * Mw(d.Power) + (1 - on) * Mw(d.Floor)) + Noise(d, d.C.Avgs) + k;
            return 1;
        }
    }

    // ---- Corrections and references ----

    public static int LB_SetOffset(int addr, double dB) => Set(addr, true, c => c.Offset = dB);
    public static int LB_GetOffset(int addr, ref double dB) => Get(addr, ref dB, c => c.Offset);
    public static int LB_SetOffsetEnabled(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.OffsetOn = st);
    public static int LB_GetOffsetEnabled(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.OffsetOn);
    public static unsafe int LB_SetResponse(int addr, ref ResponsePoints first, int n)
    {
        lock (Sync)
        {
            var c = CfgAt(addr); if (c == null || n < 0 || n > 201) return -1;
            var t = new ResponsePoints[n];
            fixed (ResponsePoints* p = &first) for (int i = 0; i < n; i++) t[i] = p[i];
            c.Resp = t; return 1;
        }
    }
    public static unsafe int LB_GetResponse(int addr, ref ResponsePoints first, ref int n)
    {
        lock (Sync)
        {
            var c = CfgAt(addr); if (c == null) return -1;
            int m = Math.Max(0, Math.Min(n, c.Resp.Length));
            fixed (ResponsePoints* p = &first) for (int i = 0; i < m; i++) p[i] = c.Resp[i];
            n = m; return 1;
        }
    }
    public static int LB_SetResponseEnabled(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.RespOn = st);
    public static int LB_GetResponseEnabled(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.RespOn);
    public static int LB_SetDutyCycleEnabled(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.DcOn = st);
    public static int LB_GetDutyCycleEnabled(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.DcOn);
    public static int LB_SetDutyCyclePerCent(int addr, double pct) => Set(addr, pct > 0 && pct <= 100, c => c.DcPct = pct);
    public static int LB_GetDutyCyclePerCent(int addr, ref double pct) => Get(addr, ref pct, c => c.DcPct);
    public static int LB_SetCWReference(int addr, double v, PWR_UNITS u) => Set(addr, Ok(u), c => { c.CwRef = v; c.CwRefU = u; });
    public static int LB_GetCWReference(int addr, ref double v, ref PWR_UNITS u) { lock (Sync) { var c = CfgAt(addr); if (c != null) { v = c.CwRef; u = c.CwRefU; } return ResultOf(c); } }
    public static int LB_SetPulseReference(int addr, double pulse, double peak, double avg, double dc, PWR_UNITS u)
        => Set(addr, Ok(u), c => { c.PRefPulse = pulse; c.PRefPeak = peak; c.PRefAvg = avg; c.PRefDc = dc; c.PRefU = u; });
    public static int LB_GetPulseReference(int addr, ref double pulse, ref double peak, ref double avg, ref double dc, ref PWR_UNITS u)
    {
        lock (Sync) { var c = CfgAt(addr); if (c != null) { pulse = c.PRefPulse; peak = c.PRefPeak; avg = c.PRefAvg; dc = c.PRefDc; u = c.PRefU; } return ResultOf(c); }
    }

    // ---- Limits ----

    public static int LB_SetLimitEnabled(int addr, LIMIT_STYLE ls) => Set(addr, Ok(ls), c => c.Lim = ls);
    public static int LB_GetLimitEnabled(int addr, ref LIMIT_STYLE ls) => Get(addr, ref ls, c => c.Lim);
    public static int LB_SetSingleSidedLimit(int addr, double limit, PWR_UNITS u, SS_RULE rule)
        => Set(addr, Ok(u) && Ok(rule), c => { c.SsLim = limit; c.SsU = u; c.SsRule = rule; });
    public static int LB_GetSingleSidedLimit(int addr, ref double limit, ref PWR_UNITS u, ref SS_RULE rule)
    {
        lock (Sync) { var c = CfgAt(addr); if (c != null) { limit = c.SsLim; u = c.SsU; rule = c.SsRule; } return ResultOf(c); }
    }
    public static int LB_SetDoubleSidedLimit(int addr, double lower, double upper, PWR_UNITS u, DS_RULE rule)
        => Set(addr, Ok(u) && Ok(rule), c => { c.DsLo = lower; c.DsHi = upper; c.DsU = u; c.DsRule = rule; });
    public static int LB_GetDoubleSidedLimit(int addr, ref double lower, ref double upper, ref PWR_UNITS u, ref DS_RULE rule)
    {
        lock (Sync) { var c = CfgAt(addr); if (c != null) { lower = c.DsLo; upper = c.DsHi; u = c.DsU; rule = c.DsRule; } return ResultOf(c); }
    }

    // ---- Pulse detection and filter ----

    public static int LB_SetAntiAliasingEnabled(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.AntiAlias = st);
    public static int LB_GetAntiAliasingEnabled(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.AntiAlias);
    public static int LB_SetAutoPulseEnabled(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.AutoPulse = st);
    public static int LB_GetAutoPulseEnabled(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.AutoPulse);
    public static int LB_SetPulseCriteria(int addr, double dB) => Set(addr, dB > 0, c => c.PulseCrit = dB);
    public static int LB_GetPulseCriteria(int addr, ref double dB) => Get(addr, ref dB, c => c.PulseCrit);

    // ---- Trigger and recorder I/O ----

    public static int LB_SetTTLTriggerInEnabled(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.TtlIn = st);
    public static int LB_GetTTLTriggerInEnabled(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.TtlIn);
    public static int LB_SetTTLTriggerInInverted(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.TtlInInv = st);
    public static int LB_GetTTLTriggerInInverted(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.TtlInInv);
    public static int LB_SetTTLTriggerOutEnabled(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.TtlOut = st);
    public static int LB_GetTTLTriggerOutEnabled(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.TtlOut);
    public static int LB_SetTTLTriggerOutInverted(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.TtlOutInv = st);
    public static int LB_GetTTLTriggerOutInverted(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.TtlOutInv);
    public static int LB_SetTTLTriggerInTimeOut(int addr, int ms) => Set(addr, ms >= 0, c => c.TtlTimeOut = ms);
    public static int LB_GetTTLTriggerInTimeOut(int addr, ref int ms) => Get(addr, ref ms, c => c.TtlTimeOut);
    public static int LB_SetRecorderOutSetup(int addr, double zeroLevel, double oneLevel, PWR_UNITS u)
        => Set(addr, Ok(u), c => { c.RecZero = zeroLevel; c.RecOne = oneLevel; c.RecU = u; });
    public static int LB_GetRecorderOutSetup(int addr, ref double zeroLevel, ref double oneLevel, ref PWR_UNITS u)
    {
        lock (Sync) { var c = CfgAt(addr); if (c != null) { zeroLevel = c.RecZero; oneLevel = c.RecOne; u = c.RecU; } return ResultOf(c); }
    }
    public static int LB_SetRecorderOutEnabled(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.RecOn = st);
    public static int LB_GetRecorderOutEnabled(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.RecOn);

    // ---- Extended averaging, max hold, 75 ohms ----

    static int Reset(int addr, bool ext)
    {
        lock (Sync)
        {
            var d = ByAddr(addr); if (d == null) return -1;
            if (ext) foreach (var q in d.Ext) q.Clear(); else d.ResetMax();
            return 1;
        }
    }
    public static int LB_SetExtendedAveraging(int addr, int count) => Set(addr, count >= 1, c => c.ExtAvg = count);
    public static int LB_GetExtendedAveraging(int addr, ref int count) => Get(addr, ref count, c => c.ExtAvg);
    public static int LB_SetExtendedAveragingEnabled(int addr, FEATURE_STATE st) { int r = Set(addr, Ok(st), c => c.ExtAvgOn = st); return r > 0 ? Reset(addr, true) : r; }
    public static int LB_GetExtendedAveragingEnabled(int addr, ref FEATURE_STATE st) => Get(addr, ref st, c => c.ExtAvgOn);
    public static int LB_ResetExtendedAveraging(int addr) => Reset(addr, true);
    public static int LB_SetMaxHoldEnabled(int addr, FEATURE_STATE st) { int r = Set(addr, Ok(st), c => c.MaxHoldOn = st); return r > 0 ? Reset(addr, false) : r; }
    public static int LB_ResetMaxHold(int addr) => Reset(addr, false);
    public static int LB_Set75OhmsEnabled(int addr, FEATURE_STATE st) => Set(addr, Ok(st), c => c.Ohms75 = st);

    // ---- Saving and recalling state (files in the state folder) ----

    static SortedDictionary<string, string> Sections(string path)
    {
        var s = new SortedDictionary<string, string>(StringComparer.Ordinal); string name = null;
        if (File.Exists(path))
            foreach (var l in File.ReadAllLines(path))
                if (l.StartsWith("[") && l.EndsWith("]")) s[name = l.Substring(1, l.Length - 2)] = "";
                else if (name != null) s[name] += l + "\n";
        return s;
    }
    static void Write(string path, SortedDictionary<string, string> s)
    {
        Directory.CreateDirectory(Path.GetDirectoryName(path));
        File.WriteAllText(path, string.Concat(s.Select(e => "[" + e.Key + "]\n" + e.Value)));
    }
    static string StateOf(Dev d, string ext) => StateFile(d.SN.Trim() + ext);
    static int Save(int addr, string ext, string name)
    {
        lock (Sync)
        {
            var d = ByAddr(addr); if (d == null || string.IsNullOrEmpty(name)) return -1;
            var s = Sections(StateOf(d, ext)); s[name] = d.C.Save(); Write(StateOf(d, ext), s); return 1;
        }
    }
    // Loads a saved state and returns its mode code (1 = CW, 3 = pulse); missing: the defaults, or notFound.
    static int Load(int addr, string ext, string name, int notFound)
    {
        lock (Sync)
        {
            var d = ByAddr(addr); if (d == null || name == null) return -1;
            if (!Sections(StateOf(d, ext)).TryGetValue(name, out var text)) { if (notFound != 1) return notFound; text = ""; }
            d.C = Cfg.Load(text); return d.C.Mode;
        }
    }
    public static int LB_WriteStateToINI(int addr) => Save(addr, ".ini", "State");
    public static int LB_ReadStateFromINI(int addr) => Load(addr, ".ini", "State", 1);   // no INI yet: the defaults, CW
    public static int LB_Store(int addr, int register) => register < 0 || register > 9 ? -1 : Save(addr, ".registers", register.ToString());
    public static int LB_Recall(int addr, int register) => register < 0 || register > 9 ? -1 : Load(addr, ".registers", register.ToString(), 1);
    public static int LB_SaveCurrStateTo(int addr, string name) => Save(addr, ".states", name);
    public static int LB_RestoreCurrStateFrom(int addr, string name) => Load(addr, ".states", name, -1);
    public static int LB_DeleteNamedState(int addr, string name)
    {
        lock (Sync)
        {
            var d = ByAddr(addr); if (d == null || name == null) return -1;
            var s = Sections(StateOf(d, ".states")); if (!s.Remove(name)) return -1;
            Write(StateOf(d, ".states"), s); return 1;
        }
    }
    public static int LB_GetNamedStateCount(int addr) { lock (Sync) { var d = ByAddr(addr); return d == null ? -1 : Sections(StateOf(d, ".states")).Count; } }
    // buf gets the names, each followed by a tab, cut at size; size gets the characters used.
    public static int LB_GetNamedStateNames(int addr, ref string buf, ref int size)
    {
        lock (Sync)
        {
            var d = ByAddr(addr); if (d == null) return -1;
            string s = string.Concat(Sections(StateOf(d, ".states")).Keys.Select(k => k + "\t"));
            buf = s.Substring(0, Math.Max(0, Math.Min(size, s.Length))); size = buf.Length; return 1;
        }
    }

    // ---- PP_: peak power, traces, markers ----

    public static int PP_SetTraceAvgs(int addr, int n) => Set(addr, n >= 1, c => c.TrAvgs = n);
    public static int PP_GetTraceAvgs(int addr, ref int n) => Get(addr, ref n, c => c.TrAvgs);
    public static int PP_SetAvgMode(int addr, AVG_MODE m) => Set(addr, Ok(m), c => c.AvgMode = m);
    public static int PP_GetAvgMode(int addr, ref AVG_MODE m) => Get(addr, ref m, c => c.AvgMode);
    public static int PP_SetTriggerLevel(int addr, double dbm) => Set(addr, true, c => c.TrigLevel = dbm);
    public static int PP_GetTriggerLevel(int addr, ref double dbm) => Get(addr, ref dbm, c => c.TrigLevel);
    public static int PP_SetTriggerSoure(int addr, TRIGGER_SOURCE t) => Set(addr, Ok(t), c => c.TrigSrc = t);
    public static int PP_GetTriggerSoure(int addr, ref TRIGGER_SOURCE t) => Get(addr, ref t, c => c.TrigSrc);
    public static int PP_SetFilter(int addr, FLT_CO_FREQ f) => Set(addr, Ok(f) && f != FLT_CO_FREQ.FLT_UNK, c => c.Filter = f);
    public static int PP_GetFilter(int addr, ref FLT_CO_FREQ f) => Get(addr, ref f, c => c.Filter);
    public static int PP_SetPoles(int addr, FLT_POLES p) => Set(addr, Ok(p), c => c.Poles = p);
    public static int PP_GetPoles(int addr, ref FLT_POLES p) => Get(addr, ref p, c => c.Poles);
    public static int PP_SetSweepDelay(int addr, int us) => Set(addr, true, c => c.SweepDelay = us);
    public static int PP_GetSweepDelay(int addr, ref int us) => Get(addr, ref us, c => c.SweepDelay);
    public static int PP_SetSweepDelayMode(int addr, int mode) => Set(addr, mode >= 0, c => c.DelayMode = mode);
    public static int PP_GetSweepDelayMode(int addr, ref int mode) => Get(addr, ref mode, c => c.DelayMode);
    public static int PP_SetSweepTime(int addr, int us) => Set(addr, us > 0, c => c.SweepTime = us);
    public static int PP_GetSweepTime(int addr, ref int us) => Get(addr, ref us, c => c.SweepTime);
    public static int PP_GetTimeOut(int addr, ref int ms) => Get(addr, ref ms, c => c.PpTimeOut);
    public static int PP_SetMeasurementThreshold(int addr, double dbm) => Set(addr, true, c => c.MeasThr = dbm);
    public static int PP_GetMeasurementThreshold(int addr, ref double dbm) => Get(addr, ref dbm, c => c.MeasThr);

    const int TraceLen = 1000;
    static readonly double[] CutOff = { 0, 1e5, 3e5, 1e6, 3e6, 1e7 };   // Hz, by FLT_CO_FREQ
    static double PowerAt(Dev d, double t) => Duty(d) >= 1 || t - Math.Floor(t / d.Period) * d.Period < d.Width ? d.Power : d.Floor;
    // Takes a sweep: the signal from the trigger on, over [delay, delay + sweep time], through the filter, with noise.
    static void Sweep(Dev d)
    {
        var c = d.C; var y = new double[TraceLen];
        d.T0 = c.DelayMode != 0 ? c.SweepDelay : 0; d.Dt = (double)c.SweepTime / TraceLen;
        for (int i = 0; i < y.Length; i++) y[i] = Mw(PowerAt(d, d.T0 + i * d.Dt));
        double a = 1 - Math.Exp(-2 * Math.PI * CutOff[(int)c.Filter] * d.Dt * 1e-6), k = Corr(d);
        for (int pole = 0; pole <= (int)c.Poles; pole++) { double s = y[0]; for (int i = 0; i < y.Length; i++) y[i] = s += a * (y[i] - s); }
        int avgs = c.AvgMode == AVG_MODE.AVG_OFF ? 1 : c.TrAvgs;
        d.Trace = y.Select(x => Db(x) + Noise(d, avgs) + k).ToArray();
        d.Ana = (double[])d.Trace.Clone(); d.AnaAt = 0;
    }
    public static int PP_GetTraceLength(int addr) { lock (Sync) return ByAddr(addr) == null ? -1 : TraceLen; }
    public static unsafe int PP_GetTrace(int addr, ref double first, int len, ref int actual)
    {
        int w = Wait(addr, 3); if (w <= 0) return w;
        lock (Sync)
        {
            var d = ByAddr(addr); if (d == null || len < 1) return -1;
            Sweep(d);
            int n = Math.Min(len, TraceLen);
            fixed (double* p = &first) for (int i = 0; i < n; i++) p[i] = d.Trace[i];
            actual = n; return 1;
        }
    }
    // len > 0: the first len points of the trace become the analysis trace and fill buf; len = -1: the points between
    // markers 0 and 1 do, and buf (one variable) gets their count.
    public static unsafe int PP_CurrTrace2AnalysisTrace(int addr, ref double buf, int len)
    {
        lock (Sync)
        {
            var d = ByAddr(addr); if (d?.Trace == null || len == 0 || len < -1) return -1;
            fixed (double* p = &buf)
                if (len == -1)
                {
                    if (!Valid(d, 0) || !Valid(d, 1)) return -1;
                    int lo = Math.Min(d.MIdx[0], d.MIdx[1]);
                    d.AnaAt += lo; d.Ana = d.Trace.Skip(d.AnaAt).Take(Math.Abs(d.MIdx[1] - d.MIdx[0]) + 1).ToArray();
                    for (int m = 0; m < d.MIdx.Length; m++) d.MIdx[m] -= lo;
                    p[0] = d.Ana.Length;
                }
                else
                {
                    d.Ana = d.Trace.Take(len).ToArray(); d.AnaAt = 0;
                    for (int i = 0; i < d.Ana.Length; i++) p[i] = d.Ana[i];
                }
            return 1;
        }
    }
    public static int PP_GetAnalysisTraceLength(int addr) { lock (Sync) { var d = ByAddr(addr); return d == null ? -1 : d.Ana?.Length ?? 0; } }

    // Peaks of the analysis trace, by index: local maxima above the measurement threshold; of two that are not parted
    // by a dip of at least the pulse criterion (dB), the higher stays.
    static List<int> Peaks(Dev d)
    {
        double[] a = d.Ana; var pk = new List<int>(); double dip = double.MaxValue;
        for (int i = 1; i < a.Length - 1; i++)
        {
            bool top = a[i] > d.C.MeasThr && a[i] >= a[i - 1] && a[i] > a[i + 1];
            if (!top) dip = Math.Min(dip, a[i]);
            else if (pk.Count == 0 || Math.Min(a[pk[pk.Count - 1]], a[i]) - dip >= d.C.PulseCrit) { pk.Add(i); dip = double.MaxValue; }
            else if (a[i] > a[pk[pk.Count - 1]]) { pk[pk.Count - 1] = i; dip = double.MaxValue; }
        }
        return pk;
    }
    static unsafe int GetPeaks(int addr, ref Peak first, int len, ref int count, bool byValue)
    {
        lock (Sync)
        {
            var d = ByAddr(addr); if (d?.Ana == null || len < 1) return -1;
            var pk = Peaks(d); if (byValue) pk = pk.OrderByDescending(i => d.Ana[i]).ToList();
            int n = Math.Min(len, pk.Count);
            fixed (Peak* p = &first) for (int i = 0; i < n; i++) p[i] = new Peak { trIdx = pk[i], value = d.Ana[pk[i]] };
            count = n; return 1;
        }
    }
    public static int PP_GetPeaks_Idx(int addr, ref Peak first, int len, ref int count) => GetPeaks(addr, ref first, len, ref count, false);
    public static int PP_GetPeaks_Val(int addr, ref Peak first, int len, ref int count) => GetPeaks(addr, ref first, len, ref count, true);

    // Markers 0-3, on the analysis trace; a delta marker is measured from marker 0 (marker 0 from marker 1).
    static Dev Mk(int addr, int m) { var d = ByAddr(addr); return d != null && m >= 0 && m < d.MIdx.Length ? d : null; }
    static bool In(Dev d, int i) => d.Ana != null && i >= 0 && i < d.Ana.Length;
    static bool Valid(Dev d, int m) => d.MMode[m] != MARKER_MODE.MKR_OFF && In(d, d.MIdx[m]);
    static int RefOf(int m) => m == 0 ? 1 : 0;
    static double Time(Dev d, int i) => (d.T0 + (d.AnaAt + i) * d.Dt) * 1e-6;
    public static int PP_SetMarkerMode(int addr, int mkr, MARKER_MODE mode) { lock (Sync) { var d = Mk(addr, mkr); if (d == null || !Ok(mode)) return -1; d.MMode[mkr] = mode; return 1; } }
    public static int PP_GetMarkerMode(int addr, int mkr, ref MARKER_MODE mode) { lock (Sync) { var d = Mk(addr, mkr); if (d != null) mode = d.MMode[mkr]; return ResultOf(d); } }
    static int Move(int addr, int mkr, Func<double[], List<int>, int, int> pick)
    {
        lock (Sync)
        {
            var d = Mk(addr, mkr); if (d?.Ana == null) return -1;
            var pk = Peaks(d); int at = Math.Max(0, Math.Min(d.MIdx[mkr], d.Ana.Length - 1));
            int i = pk.Count == 0 ? -1 : pick(d.Ana, pk, at);
            if (i < 0) return -1;
            d.MIdx[mkr] = i; return i;
        }
    }
    public static int PP_MarkerToPk(int addr, int mkr) => Move(addr, mkr, (a, pk, at) => pk.OrderByDescending(i => a[i]).First());
    public static int PP_MarkerToLowestPk(int addr, int mkr) => Move(addr, mkr, (a, pk, at) => pk.OrderBy(i => a[i]).First());
    public static int PP_MarkerPkLower(int addr, int mkr) => Move(addr, mkr, (a, pk, at) => pk.Where(i => a[i] < a[at]).OrderBy(i => a[i]).DefaultIfEmpty(-1).Last());
    public static int PP_MarkerPkHigher(int addr, int mkr) => Move(addr, mkr, (a, pk, at) => pk.Where(i => a[i] > a[at]).OrderBy(i => a[i]).DefaultIfEmpty(-1).First());
    public static int PP_MarkerToFirstPk(int addr, int mkr) => Move(addr, mkr, (a, pk, at) => pk[0]);
    public static int PP_MarkerToLastPk(int addr, int mkr) => Move(addr, mkr, (a, pk, at) => pk[pk.Count - 1]);
    public static int PP_MarkerPrevPk(int addr, int mkr) => Move(addr, mkr, (a, pk, at) => pk.Where(i => i < at).DefaultIfEmpty(-1).Last());
    public static int PP_MarkerNextPk(int addr, int mkr) => Move(addr, mkr, (a, pk, at) => pk.Where(i => i > at).DefaultIfEmpty(-1).First());
    public static int PP_GetMarkerAmp(int addr, int mkr, ref double dbm) { lock (Sync) { var d = Mk(addr, mkr); if (d == null || !Valid(d, mkr)) return -1; dbm = d.Ana[d.MIdx[mkr]]; return 1; } }
    public static int PP_GetMarkerDeltaAmp(int addr, int mkr, ref double dB)
    {
        lock (Sync) { var d = Mk(addr, mkr); if (d == null || !Valid(d, mkr) || !Valid(d, RefOf(mkr))) return -1; dB = d.Ana[d.MIdx[mkr]] - d.Ana[d.MIdx[RefOf(mkr)]]; return 1; }
    }
    public static int PP_SetMarkerPosition(int addr, int mkr, int idx) { lock (Sync) { var d = Mk(addr, mkr); if (d == null || !In(d, idx)) return -1; d.MIdx[mkr] = idx; return 1; } }
    public static int PP_GetMarkerPosition(int addr, int mkr, ref int idx) { lock (Sync) { var d = Mk(addr, mkr); if (d == null || !Valid(d, mkr)) return -1; idx = d.MIdx[mkr]; return 1; } }
    public static int PP_SetMarkerPositionTime(int addr, int mkr, double s)
    {
        lock (Sync)
        {
            var d = Mk(addr, mkr); if (d?.Ana == null) return -1;
            double i = Math.Round((s * 1e6 - d.T0) / d.Dt) - d.AnaAt;
            if (!(i >= 0 && i < d.Ana.Length)) return -1;
            d.MIdx[mkr] = (int)i; return 1;
        }
    }
    public static int PP_GetMarkerPositionTime(int addr, int mkr, ref double s) { lock (Sync) { var d = Mk(addr, mkr); if (d == null || !Valid(d, mkr)) return -1; s = Time(d, d.MIdx[mkr]); return 1; } }
    public static int PP_SetMarkerDeltaTime(int addr, int mkr, double s)
    {
        lock (Sync)
        {
            var d = Mk(addr, mkr); if (d == null || d.MMode[mkr] != MARKER_MODE.DELTA_MKR || !Valid(d, RefOf(mkr))) return -1;
            double i = d.MIdx[RefOf(mkr)] + Math.Round(s * 1e6 / d.Dt);
            if (!(i >= 0 && i < d.Ana.Length)) return -1;
            d.MIdx[mkr] = (int)i; return 1;
        }
    }
    public static int PP_GetMarkerDeltaTime(int addr, int mkr, ref double s)
    {
        lock (Sync)
        {
            var d = Mk(addr, mkr); if (d == null || d.MMode[mkr] != MARKER_MODE.DELTA_MKR || !Valid(d, mkr) || !Valid(d, RefOf(mkr))) return -1;
            s = (d.MIdx[mkr] - d.MIdx[RefOf(mkr)]) * d.Dt * 1e-6; return 1;
        }
    }
    public static int PP_MarkerPosIsValid(int addr, int mkr, ref int status) { lock (Sync) { var d = Mk(addr, mkr); if (d != null) status = Valid(d, mkr) ? 1 : 0; return ResultOf(d); } }

    // Statistics of the current trace; 0 = failure. In the pulse = above the measurement threshold.
    static int Stat(int addr, ref double v, int what)
    {
        lock (Sync)
        {
            var d = ByAddr(addr); var t = d?.Trace; if (t == null) return 0;
            var on = t.Where(x => x > d.C.MeasThr).ToArray();
            double avg = Db(t.Average(Mw)), pk = t.Max();
            if (what == 1 && on.Length == 0) return 0;
            v = what == 0 ? avg : what == 1 ? Db(on.Average(Mw)) : what == 2 ? pk - avg : what == 3 ? pk : (double)on.Length / t.Length;
            return 1;
        }
    }
    public static int PP_GetTraceAvgPower(int addr, ref double dbm) => Stat(addr, ref dbm, 0);
    public static int PP_GetTracePulsePower(int addr, ref double dbm) => Stat(addr, ref dbm, 1);
    public static int PP_GetTraceCrestFactor(int addr, ref double dB) => Stat(addr, ref dB, 2);
    public static int PP_GetTracePkPwr(int addr, ref double dbm) => Stat(addr, ref dbm, 3);
    public static int PP_GetTraceDC(int addr, ref double fraction) => Stat(addr, ref fraction, 4);
}

public abstract class LB2_Declarations : LB_API2_Declarations { }

namespace Gbl_Library
{
    public abstract class LB2_Declarations : global::LB_API2_Declarations { }
}
