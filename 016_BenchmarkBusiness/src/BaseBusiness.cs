/*
 * Gives business classes shared access to a connection, user, settings, cache, session and a set
 * of log sinks, and wraps their work in log entries. A log entry is written before the work starts
 * and updated after it ends. Logging hands a delegate to LogMessageReturn or LogMessageExec; these
 * call SetupLog, run the delegate, and call UpdateLogEntry in a finally block. BaseBussinessHelper
 * runs a method-call expression against a list of data-access objects and skips any whose method
 * is marked to be ignored. It can cache results under a key built from the method's argument
 * values, and it stamps each returned BaseItem with the Option of the object that produced it.
 * ExpressionHelper turns those argument expressions into values for the cache key.
 */
using System;
using Action = System.Action; // Benchmark.Core has a class Action
using System.Collections.Generic;
using System.Net;
using System.Reflection;
using System.Security;
using System.Text;
using System.Threading;

using Benchmark.Core;
using Benchmark.Core.Attributes;
using System.Linq;
using System.Linq.Expressions;
using System.Web.Services.Protocols;
using Newtonsoft.Json;
using FENRIZA.Court.Business;
using System.Data;
using ElvaRo;
using System.Security.Cryptography;
// using HelperFunctions; (declared nowhere in the suite)
using System.Security.Principal;
using System.Data.SqlClient;
using System.Diagnostics;

namespace Benchmark.Business
{
    public abstract class BaseBusiness
    {
        protected BaseBusiness(ConnectionInfo connection, IUser user,
           IEnumerable<ILog> log, ISetting settings, ICache cache)
        {
            Connection = connection;
            // GUser and GLog are static, so each construction replaces them for every instance in
            // the process, and the most recently built object's user and log sinks win.
            GUser = User = user;
            // WebCashier starts as an empty Core.User; EntryWriter reads from it when the cashier
            // flag is true.
            WebCashier = new Core.User();
            GLog = Log = log;
            Settings = settings;
            Cache = cache;
        }
        /// <summary>
        /// Runs the five-argument constructor first, so Session is the only thing this overload
        /// adds.
        /// </summary>
        protected BaseBusiness(ConnectionInfo connection, IUser user,
           IEnumerable<ILog> log, ISetting settings, ICache cache, ISession session) : this(connection, user, log, settings, cache)
        {
            Session = session;
        }
        /// <summary>
        /// Leaves every instance property null, while the logging and CreateGlobal paths all read
        /// User and Connection.
        /// </summary>
        protected BaseBusiness()
        {
        }

        // Utiltity Methods
        [Ignore]
        protected void LogError(Exception ex)
        {
            LogError(ex.ToString());
        }
        /// <summary>
        /// The delegate runs inside a logged action, and throwEx decides whether a failure is
        /// rethrown or swallowed. The pars values are matched by position to the parameters of the
        /// method that called Logging.
        /// </summary>
        [Ignore]
        protected T Logging<T>(string message, Func<T> func, bool throwEx, params object[] pars)
        {
            return LogMessageReturn<T>(message, func, pars, throwEx);
        }
        [Ignore]
        protected void Logging(string message, Action func, bool throwEx, params object[] pars)
        {
            LogMessageExec(message, func, pars, throwEx);
        }
        /// <summary>
        /// The entry is first written as SUCCESS, then switched to ERROR if func throws. The
        /// finally block updates it in both cases, including when the exception is rethrown.
        /// </summary>
        [Ignore] private T LogMessageReturn<T>(string message, Func<T> func, object[] pars, bool throwEx)
        {
            var l = SetupLog(message, pars);

            // If func throws and throwEx is false, this default is what the caller gets back: null
            // for reference types, 0 for int.
            T t = default(T);

            try
            {
                t = func.Invoke();
                try
                {
                    // A failure to serialize the result is swallowed, so a result that cannot be
                    // turned into JSON does not mark a successful call as an error.
                    l.Result = JsonConvert.SerializeObject(t).Left(10000);
                }
                catch { }
            }
            catch (Exception e)
            {
                l.ActionResult = "ERROR";
                l.ErrorInfo = e.ToString();
                if (throwEx)
                {
                    // A bare throw keeps the original stack trace, and the finally block still
                    // updates the entry before the exception leaves.
                    throw;
                }
            }
            finally
            {
                UpdateLogEntry(l);
            }

            return t;
        }
        /// <summary>
        /// Works like LogMessageReturn but has no result to record, so the entry only gets SUCCESS
        /// or ERROR and the error text.
        /// </summary>
        [Ignore] private void LogMessageExec(string message, Action action, object[] pars, bool throwEx)
        {
            var l = SetupLog(message, pars);

            try
            {
                action.Invoke();
            }
            catch (Exception e)
            {
                l.ActionResult = "ERROR";
                l.ErrorInfo = e.ToString();
                if (throwEx) throw;
            }
            finally
            {
                UpdateLogEntry(l);
            }
        }

        private LogEntry SetupLog(string message, object[] pars)
        {
            var l = CreateLogEntry(message);
            l.ActionResult = "SUCCESS";
            try
            {
                // Frame 0 is SetupLog, 1 is LogMessageReturn or LogMessageExec, 2 is Logging, and
                // 3 is the business method that called Logging, so parameter names come from that
                // method.
                MethodBase method = new StackTrace().GetFrame(3).GetMethod();
                if (pars.Length > 0)
                {
                    int count = 0;
                    foreach (var item in method.GetParameters())
                    {
                        // Names are title-cased with the current culture, so a parameter named
                        // caseId is logged as Caseid. If the method has more parameters than pars
                        // holds, the index throws, the empty catch swallows it, and only the
                        // parameters added so far are kept.
                        l.AddParam(Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(item.Name), Convert.ToString(pars[count++]));
                    }
                }
            }
            catch
            {

            }

            // Writing before the work runs means the start is recorded even if the later update
            // never happens.
            WriteLogEntry(l);
            return l;
        }

        [Ignore]
        private static void LogReturn<T>(Func<T> func, ref T result) where T : class
        {
            result = func.Invoke();
        }

        public static IUser GUser { get; private set; }
        public static IEnumerable<ILog> GLog { get; private set; }

        public ICache Cache { get; private set; }
        public ISession Session { get; private set; }

        // Properties
        [Ignore]
        public ConnectionInfo Connection { get; private set; }
        [Ignore]
        public IUser User { get; private set; }

        public ISetting Settings { get; private set; }
        [Ignore]
        public IUser WebCashier { get; private set; }

        public IEnumerable<ILog> Log { get; private set; }
        /// <summary>
        /// Writes only when User.LogInfo is true. The identity fields are refilled through
        /// EntryWriter: from WebCashier when cashier is true, otherwise from User. Any exception,
        /// including one from a sink, is sent to the Windows event log, and a failure there is also
        /// swallowed, so this method does not throw to its caller.
        /// </summary>
        [Ignore]
        public void WriteLogEntry(LogEntry entry, bool cashier = false)
        {
            try
            {
                if (User.LogInfo)
                {
                    var blank = new Core.User();
                    entry.ApplicationPath = EntryWriter(x => x.ApplicationPath, blank, cashier);
                    entry.DisplayName = EntryWriter(x => x.DisplayName, blank, cashier);
                    entry.PartyId = EntryWriter(x => x.PartyId, blank, cashier);
                    entry.RawUrl = EntryWriter(x => x.RawUrl, blank, cashier);
                    entry.SessionId = EntryWriter(x => x.SessionId, blank, cashier);
                    entry.Url = EntryWriter(x => x.Url, blank, cashier);
                    entry.UrlReferrer = EntryWriter(x => x.UrlReferrer, blank, cashier);
                    entry.UserAgent = EntryWriter(x => x.UserAgent, blank, cashier);
                    entry.UserHostAddress = EntryWriter(x => x.UserHostAddress, blank, cashier);
                    entry.UserHostName = EntryWriter(x => x.UserHostName, blank, cashier);

                    // Execute tries the sinks in order and stops after the first one that actually
                    // ran CreateEntry, so one sink receives the entry.
                    Log.Execute(x => x.CreateEntry(entry));
                }
            }
            catch (Exception ex)
            {
                // What do we do with this exception? Ugh.
                try
                {
                    EventLog.WriteEntry("Benchmark Web", ex.ToString(), EventLogEntryType.Error);
                }
                catch (Exception) { }
            }
        }
        [Ignore]
        internal LogEntry CreateLogEntry(string action)
        {
            // Copies the request and identity details of User onto a new entry, stamped with local
            // time.
            var entry = new LogEntry();
            entry.Action = action;
            entry.PartyId = User.PartyId;
            entry.DisplayName = User.DisplayName;
            entry.SessionId = User.SessionId;
            entry.UserAgent = User.UserAgent;
            entry.UserHostAddress = User.UserHostAddress;
            entry.UserHostName = User.UserHostName;
            entry.RawUrl = User.RawUrl;
            entry.Url = User.Url;
            entry.UrlReferrer = User.UrlReferrer;
            entry.ApplicationPath = User.ApplicationPath;
            entry.CreateDate = DateTime.Now;

            return entry;
        }

        /// <summary>
        /// The finally block sets Action and ErrorInfo even if copying the user fields fails. Such
        /// a failure still propagates out of LogError before WriteLogEntry is reached.
        /// </summary>
        [Ignore]
        protected void LogError(string ex)
        {
            var entry = new LogEntry();

            // Load some web information, if there is no user
            // this information should be available.
            try
            {
                entry.ApplicationPath = User.ApplicationPath;
                entry.DisplayName = User.DisplayName;
                entry.PartyId = User.PartyId;
                entry.RawUrl = User.RawUrl;
                entry.SessionId = User.SessionId;
                entry.Url = User.Url;
                entry.UrlReferrer = User.UrlReferrer;
                entry.UserAgent = User.UserAgent;
                entry.UserHostAddress = User.UserHostAddress;
                entry.UserHostName = User.UserHostName;
            }
            finally
            {
                entry.Action = "UNHANDLED ERROR";
                entry.ErrorInfo = ex;
            }

            WriteLogEntry(entry);
        }
        /// <summary>
        /// Unlike WriteLogEntry, this does not check LogInfo and has no try, so exceptions from the
        /// sinks reach the caller.
        /// </summary>
        [Ignore]
        public void WriteEFileLogEntry(EFileLogEntry entry)
        {
            entry.ApplicationPath = User.ApplicationPath;
            entry.DisplayName = User.DisplayName;
            entry.PartyId = User.PartyId;
            entry.RawUrl = User.RawUrl;
            entry.SessionId = User.SessionId;
            entry.Url = User.Url;
            entry.UrlReferrer = User.UrlReferrer;
            entry.UserAgent = User.UserAgent;
            entry.UserHostAddress = User.UserHostAddress;
            entry.UserHostName = User.UserHostName;

            Log.Execute(x => x.CreateEFileEntry(entry));
        }
        /// <summary>
        /// Only DisplayName and PartyId are refreshed; the other fields keep the values set when
        /// the entry was written.
        /// </summary>
        [Ignore]
        internal void UpdateEFileLogEntry(EFileLogEntry entry)
        {
            entry.DisplayName = User.DisplayName;
            entry.PartyId = User.PartyId;

            Log.Execute(x => x.UpdateEFileEntry(entry));
        }
        /// <summary>
        /// When LogInfo is true, the identity on the entry is refreshed and the stored record is
        /// updated, not a new one written. Exceptions go to the event log, as in WriteLogEntry.
        /// </summary>
        [Ignore]
        internal void UpdateLogEntry(LogEntry entry, bool cashier = false)
        {
            try
            {
                if (User.LogInfo)
                {
                    var blank = new Benchmark.Core.User();
                    entry.DisplayName = EntryWriter(x => x.DisplayName, blank, cashier);
                    entry.PartyId = EntryWriter(x => x.PartyId, blank, cashier);

                    UpdateLog(entry);
                }
                else if (entry.ActionResult.ToLower() == "ERROR") WriteLogEntry(entry, cashier);
            }
            catch (Exception ex)
            {
                try
                {
                    EventLog.WriteEntry("Benchmark Web", ex.ToString(), EventLogEntryType.Error);
                }
                catch (Exception) { }
            }
        }
        [Ignore]
        private void UpdateLog(LogEntry entry)
        {
            Log.Execute(x => x.UpdateEntry(entry));
        }

        /// <summary>
        /// Parse out the field
        /// </summary>
        /// <param name="field"></param>
        /// <param name="includecurly"></param>
        /// <param name="parser"></param>
        /// <returns></returns>
        [Ignore]
        protected string Parse(string field, FENRIZAParser parser, bool includecurly = true)
        {

            // By default the field is wrapped in double braces, so CaseNumber becomes
            // {{CaseNumber}}. The parser's Text stays set to that value after the call. Any
            // failure in evaluation or formatting makes the method return null.
            string TextforParser;

            if (includecurly)
            {
                TextforParser = "{{" + field + "}}";
            }
            else
            {
                TextforParser = field;
            }
            // Set the current text.
            parser.Text = TextforParser;
            string result = string.Empty;

            try
            {
                // Evaluate the order text.	
                var eval = parser.Eval(1);

                return FormatResult(eval);

            }
            catch
            {

            }
            return null;

        }
        [Ignore]
        private string FormatResult(object eval)
        {
            string theevaluatedtext = "";

            // DateTime.MinValue becomes an empty string, other dates use the current culture's
            // ToString, and any other value uses its own ToString.
            Type t = eval.GetType();
            if (eval != null)
            {
                if (t == typeof(System.DateTime))
                {
                    DateTime editingdate = (DateTime)eval;
                    theevaluatedtext = (editingdate != DateTime.MinValue) ? editingdate.ToString() : "";
                }
                else
                {
                    theevaluatedtext = eval.ToString();
                }
            }
            return theevaluatedtext;

        }
        #region public helper functions

        /// <summary>
        /// Builds a cGlobal on this connection's string, loads the connection's settings group, and
        /// sets the current database user to this user's party and role along with that role's
        /// rights.
        /// </summary>
        [Ignore]
        public cGlobal CreateGlobal()
        {
            var global = new cGlobal();
            global.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0);
            global.Load(Connection.SettingsGroup, false);
            global.Database.CurrentUser = new ElvaRo.FENRIZAUser() { PartyID = User.PartyId, RoleID = User.UserRoleId };
            global.Database.CurrentUser.Rights = new FENRIZA.SharedRemoting.UserSecurity().LoadRoleRights(User.UserRoleId);
            // The shared database is set only while it is still null, so later calls with a
            // different connection string leave it unchanged.
            if (CourtDataLayer.DataBaseShared == null)
                new CourtDataLayer().SetDatabase(global.Database.ConnectionString);

            return global;
        }

        // These two helper methods help compile requests that can
        // come from various sources. It logs enough info for them
        // to get copied into whatever Info object we may need.
        private T EntryWriter<T>(Func<IUser, T> x, Core.User blank, bool cashier = false)
        {
            // With cashier true, the values come from WebCashier, which is the empty user made in
            // the constructor. Otherwise they come from User, or from the blank user when User is
            // null.
            if (cashier)
            {
                return x(WebCashier);
            }
            else
            {
                return User == null ? x(blank) : x(User);
            }
        }

        #endregion

        #region LINQ To Business Helpers

        /// <summary>
        /// Returns a proxy with no address that authenticates with the process's default
        /// credentials.
        /// </summary>
        [Ignore]
        internal System.Net.WebProxy GetWebProxy()
        {
            var proxy = new WebProxy();
            proxy.Credentials = CredentialCache.DefaultCredentials;
            proxy.UseDefaultCredentials = true;

            return proxy;
        }

        #endregion
    }

    /// <summary>
    /// Helper class that provides meta-level information 
    /// about the Filscap call to DALs.
    /// </summary>
    /// <typeparam name="R"></typeparam>
    public class RunWrapper<R> : RunWrapper
    {
        /// <summary>
        /// Holds the method's return value; it stays default when Ignore is true.
        /// </summary>
        public R Result { get; set; }
    }

    /// <summary>
    /// Helper class that provides meta-level information 
    /// about the Filscap call to DALs.
    /// </summary>
    public class RunWrapper
    {
        /// <summary>
        /// True when the data-access object's method carries IgnoreDALMethodAttribute and so was
        /// not run.
        /// </summary>
        public bool Ignore { get; set; }
    }

    public static class BaseBussinessHelper
    {
        /// <summary>
        /// The expression body must be a method call such as d =&gt; d.CreateEntry(e). The method
        /// is looked up by name and parameter types on dal's runtime type, so the attributes on the
        /// concrete class decide. Otherwise the expression is compiled and run again on every call.
        /// </summary>
        public static RunWrapper Run<T>(System.Linq.Expressions.Expression<Action<T>> exp, T dal)
        {
            // Look for the caching attribute where 
            var methodCallExp = exp.Body as MethodCallExpression;
            var attr = dal.GetType().
                GetMethod(methodCallExp.Method.Name,
                    methodCallExp.Method.GetParameters().Select(x => x.ParameterType).ToArray())
                .GetCustomAttributes(false);

            if (!attr.Any(x => x.GetType() == typeof(IgnoreDALMethodAttribute)))
            {
                exp.Compile().Invoke(dal);
                return new RunWrapper();
            }

            return new RunWrapper { Ignore = true };
        }

        /// <summary>
        /// Adds caching to the rules of Run&lt;T&gt;: when the method has CacheDALMethodAttribute
        /// and the object's cache exists, the result is read from or stored under a key built from
        /// its arguments.
        /// </summary>
        public static RunWrapper<R> Run<T, R>(System.Linq.Expressions.Expression<Func<T, R>> exp, T dal) where T : IDAL
        {
            // Look for the caching attribute where 
            var methodCallExp = exp.Body as MethodCallExpression;
            var attr = dal.GetType().
                GetMethod(methodCallExp.Method.Name,
                    methodCallExp.Method.GetParameters().Select(x => x.ParameterType).ToArray())
                .GetCustomAttributes(false);

            if (!attr.Any(x => x.GetType() == typeof(IgnoreDALMethodAttribute)))
            {
                var ret = new RunWrapper<R>();

                // Wrapping the call in func means the expression is compiled and run only on a
                // cache miss or when no cache applies.
                Func<R> func = () => exp.Compile().Invoke(dal);

                // Look for a caching attribute
                var attr2 = attr.FirstOrDefault(x => x.GetType() == typeof(CacheDALMethodAttribute));

                if (attr2 != null)
                {
                    var cacheAttr = (CacheDALMethodAttribute)attr2;

                    if (dal.Cache.Exists())
                    {
                        #region Build start key

                        var parms = methodCallExp.Method.GetParameters();
                        // For a type CaseDal with method GetCase(int caseId) called with 12345,
                        // the key is CaseDal_GetCase_caseId_12345, since an int hashes to itself.
                        // A null argument adds only _caseId_.
                        StringBuilder startKeyBuilder = new StringBuilder(dal.GetType().Name + "_" + methodCallExp.Method.Name);
                        for (int i = 0; i < parms.Length; i++)
                        {
                            // Each argument is evaluated from the expression tree, so a captured
                            // variable contributes its current value.
                            object val = ExpressionHelper.Evaluate(methodCallExp.Arguments[i]);

                            startKeyBuilder.Append($"_{parms[i].Name}_{val?.GetHashCode().ToString() ?? null}");
                        }

                        // The party and role suffixes keep results cached for one user or role
                        // separate from those of another.
                        if (cacheAttr.IncludeParty)
                            startKeyBuilder.Append("_PartyID" + dal.User.PartyId.ToString());

                        if (cacheAttr.IncludeRole)
                            startKeyBuilder.Append("_RoleID" + dal.User.RoleTypeID.ToString());

                        var startKey = startKeyBuilder.ToString();

                        #endregion

                        if (dal.Cache.Contains(startKey))
                            ret.Result = dal.Cache.Get<R>(startKey);
                        else
                        {
                            ret.Result = func.Invoke();
                            // The expiry is absolute and at least 15 seconds: TimeSeconds of 5
                            // gives 15 and 60 gives 60. A zero sliding span means reads do not
                            // extend it.
                            dal.Cache.Insert(startKey, ret.Result, DateTime.UtcNow.AddSeconds(cacheAttr.TimeSeconds > 15 ? cacheAttr.TimeSeconds : 15), TimeSpan.Zero);
                        }
                    }
                    else
                        ret.Result = func.Invoke();
                }
                else
                    ret.Result = func.Invoke();

                return ret;
            }
            else
                return new RunWrapper<R> { Ignore = true };
        }

        /// <summary>
        /// Tries the objects in order and returns after the first one whose method was not ignored.
        /// NotImplementedException moves on to the next; any other exception propagates. If every
        /// object is skipped, nothing runs.
        /// </summary>
        public static void Execute<T>(this IEnumerable<T> dals, System.Linq.Expressions.Expression<Action<T>> action) where T : IDAL
        {
            foreach (var dal in dals)
                try
                {
                    var ret = Run(action, dal);

                    if (!ret.Ignore)
                        return; // Break if it worked
                }
                catch (NotImplementedException)
                {
                }
        }

        /// <summary>
        /// The first object whose Option equals option is moved to the front, so [A, B, C] with B
        /// matching becomes [B, A, C]. A predicate that rejects a result sends the loop on to the
        /// next object. The value returned is the last result that ran, even if it was rejected, or
        /// default when none ran.
        /// </summary>
        public static R Execute<T, R>(this IEnumerable<T> dals, System.Linq.Expressions.Expression<Func<T, R>> action, Options option, Func<R, bool> predicate = null) where T : IDAL
        {
            R result = default(R);

            var dalList = dals.ToList();
            var opDAL = dalList.FirstOrDefault(x => option == x.Option);
            if (opDAL != null)
            {
                dalList.Remove(opDAL);

                //Inserting DAL By Option
                dalList.Insert(0, opDAL);
            }

            foreach (var dal in dalList)
                try
                {
                    var ret = Run(action, dal);

                    if (!ret.Ignore)
                    {
                        result = ret.Result;

                        // Both sequences of BaseItem and single BaseItem results are tagged with
                        // the Option of the object that produced them.
                        if (result is IEnumerable<BaseItem>)
                        {
                            foreach (var item in result as IEnumerable<BaseItem>)
                            {
                                item.Option = dal.Option;
                            }
                        }

                        else if (typeof(BaseItem).IsAssignableFrom(typeof(R)))
                            (result as BaseItem).Option = dal.Option;

                        if (predicate == null || predicate(result))
                        {
                            break;
                        }

                    }
                }
                catch (NotImplementedException)
                {
                }

            return result;
        }

        /// <summary>
        /// Has the same rules as the overload above but keeps the given order and stops at the
        /// first result that ran, with no predicate.
        /// </summary>
        public static R Execute<T, R>(this IEnumerable<T> dals, System.Linq.Expressions.Expression<Func<T, R>> action) where T : IDAL
        {
            R result = default(R);

            var dalList = dals.ToList();

            foreach (var dal in dalList)
                try
                {
                    var ret = Run(action, dal);

                    if (!ret.Ignore)
                    {
                        result = ret.Result;

                        if (result is IEnumerable<BaseItem>)
                        {
                            var items = result as IEnumerable<BaseItem>;
                            foreach (var item in items)
                            {
                                item.Option = dal.Option;
                            }
                        }

                        else if (result is BaseItem)
                        {
                            var item = result as BaseItem;
                            item.Option = dal.Option;
                        }

                        break; // Break if it worked

                    }
                }
                catch (NotImplementedException)
                { }

            return result;
        }

        /// <summary>
        /// Unlike Execute, this runs every object that is not ignored and joins all their items
        /// into one list, each tagged with its source's Option.
        /// </summary>
        public static IEnumerable<R> ExecuteAll<T, R>(this IEnumerable<T> dals, System.Linq.Expressions.Expression<Func<T, IEnumerable<R>>> action) where T : IDAL where R : BaseItem<R>, new()
        {
            List<R> result = new List<R>();

            foreach (var dal in dals)
                try
                {
                    var ret = Run(action, dal);

                    if (!ret.Ignore)
                    {
                        foreach (var item in ret.Result)
                        {
                            item.Option = dal.Option;
                            result.Add(item);
                        }
                    }
                }
                catch (NotImplementedException)
                { }

            return result;
        }
    }

    /// <summary>
    /// Gets the runtime value of a method-call argument for building cache keys.
    /// </summary>
    internal static class ExpressionHelper
    {
        /// <summary>
        /// Cheap paths come first: strip a nullable conversion such as int to int?, return a
        /// constant directly, or read a field off a constant object, which is how a captured local
        /// appears. Anything else is compiled into a lambda and invoked.
        /// </summary>
        public static object Evaluate(System.Linq.Expressions.Expression e)
        {
            Type type = e.Type;
            if (e.NodeType == ExpressionType.Convert)
            {
                var unaryExpr = (UnaryExpression)e;
                if (TypeHelper.GetNonNullableType(unaryExpr.Operand.Type) == TypeHelper.GetNonNullableType(type))
                    e = ((UnaryExpression)e).Operand;
            }
            if (e.NodeType == ExpressionType.Constant)
            {
                if (e.Type == type)
                    return ((ConstantExpression)e).Value;
                else if (TypeHelper.GetNonNullableType(e.Type) == TypeHelper.GetNonNullableType(type))
                    return ((ConstantExpression)e).Value;
            }
            if (e is MemberExpression)
            {
                var memberExpr = (MemberExpression)e;
                var constMemberExpr = memberExpr.Expression as ConstantExpression;
                if (constMemberExpr != null)
                {
                    // The member is cast to FieldInfo, so this path only works for fields; a
                    // property on a constant would make the cast throw.
                    return ((FieldInfo)memberExpr.Member).GetValue(constMemberExpr.Value);
                }
            }
            // A Func<object> lambda needs a body of type object, and value types are not converted
            // implicitly in expression trees, so they are boxed first.
            if (type.IsValueType)
                e = Expression.Convert(e, typeof(object));
            var lambda = Expression.Lambda(typeof(Func<object>), e);
            Func<object> fn = (Func<object>)lambda.Compile();

            return fn();
        }

    }
}
