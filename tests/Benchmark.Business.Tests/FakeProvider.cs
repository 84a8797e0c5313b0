using System;
using System.Collections.Generic;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using Benchmark.Core;

namespace BusinessTestDoubles
{
    /// <summary>
    /// A data provider of any contract for the tests: the calls it is told to answer are recorded and
    /// answered; every other call throws NotImplementedException, which the business layer's dispatcher
    /// takes as "this provider does not serve it".
    /// </summary>
    public class FakeProvider<T> : RealProxy where T : class, IDAL
    {
        private readonly Dictionary<string, Func<object[], object>> _answers = new Dictionary<string, Func<object[], object>>();
        public readonly List<KeyValuePair<string, object[]>> Calls = new List<KeyValuePair<string, object[]>>();

        public FakeProvider() : base(typeof(T)) { }

        public T Provider => (T)GetTransparentProxy();

        public FakeProvider<T> Answer(string method, Func<object[], object> answer)
        {
            _answers[method] = answer;
            return this;
        }

        public override IMessage Invoke(IMessage msg)
        {
            var call = (IMethodCallMessage)msg;
            if (call.MethodName == "get_Option") return new ReturnMessage(Options.BENCHMARK, null, 0, call.LogicalCallContext, call);
            if (call.MethodName == "get_Cache" || call.MethodName == "get_User") return new ReturnMessage(null, null, 0, call.LogicalCallContext, call);
            if (call.MethodName == "GetType") return new ReturnMessage(typeof(T), null, 0, call.LogicalCallContext, call);
            Func<object[], object> answer;
            if (!_answers.TryGetValue(call.MethodName, out answer))
                return new ReturnMessage(new NotImplementedException(call.MethodName), call);
            Calls.Add(new KeyValuePair<string, object[]>(call.MethodName, call.Args));
            return new ReturnMessage(answer(call.Args), null, 0, call.LogicalCallContext, call);
        }
    }
}
