// Stand-in for the maker's plug-in framework (Veltelio.Plugins.Events): not the real SDK.
// EventUtils subscribes to the host's events through its plug-in services and hands each event the
// host sends (XML: <EventName subscription_id="n"><Arg>value</Arg>...</EventName>) to the callbacks
// subscribed to it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml;
using PowerMILL;

namespace Veltelio.Plugins.Events
{
    public delegate void EventCallback(string event_name, Dictionary<string, string> event_arguments);

    public class EventSubscription
    {
        public EventSubscription(string event_name, EventCallback callback)
            : this(event_name, null, null, callback)
        {
        }

        /// <summary>A subscription that only fires when the event's argument filter_argument equals filter_value.</summary>
        public EventSubscription(string event_name, string filter_argument, string filter_value, EventCallback callback)
        {
            EventName = event_name;
            FilterArgument = filter_argument;
            FilterValue = filter_value;
            Callback = callback;
        }

        public string EventName { get; private set; }
        public string FilterArgument { get; private set; }
        public string FilterValue { get; private set; }
        public EventCallback Callback { get; private set; }

        internal bool Matches(string event_name, Dictionary<string, string> event_arguments)
        {
            if (event_name != EventName) return false;
            if (FilterArgument == null) return true;
            string value;
            return event_arguments.TryGetValue(FilterArgument, out value) && value == FilterValue;
        }
    }

    public class EventUtils
    {
        private readonly Func<PluginServices> m_services;
        private readonly Func<string> m_token;
        private readonly List<EventSubscription> m_subscriptions = new List<EventSubscription>();
        // host subscription id of each event name subscribed to
        private readonly Dictionary<string, int> m_host_ids = new Dictionary<string, int>();

        public EventUtils(Func<PluginServices> services, Func<string> token)
        {
            m_services = services;
            m_token = token;
        }

        public void Subscribe(EventSubscription subscription)
        {
            if (subscription == null || m_subscriptions.Contains(subscription)) return;
            m_subscriptions.Add(subscription);
            if (!m_host_ids.ContainsKey(subscription.EventName))
            {
                PluginServices services = m_services();
                if (services != null)
                {
                    m_host_ids[subscription.EventName] = services.SubscribeToEvent(m_token(), subscription.EventName);
                }
            }
        }

        public void Unsubscribe(EventSubscription subscription)
        {
            if (subscription == null || !m_subscriptions.Remove(subscription)) return;
            string name = subscription.EventName;
            if (m_subscriptions.Exists(s => s.EventName == name)) return;
            int id;
            if (m_host_ids.TryGetValue(name, out id))
            {
                m_host_ids.Remove(name);
                PluginServices services = m_services();
                if (services != null)
                {
                    services.UnsubscribeFromEvent(m_token(), id);
                }
            }
        }

        /// <summary>Hands an event the host sent to every subscription that matches it.</summary>
        public void ProcessEvent(string event_data)
        {
            if (string.IsNullOrEmpty(event_data)) return;
            XmlDocument doc = new XmlDocument();
            XmlReaderSettings settings = new XmlReaderSettings { ConformanceLevel = ConformanceLevel.Fragment };
            doc.Load(XmlReader.Create(new StringReader(event_data), settings));
            XmlElement root = doc.DocumentElement;
            if (root == null) return;

            Dictionary<string, string> arguments = new Dictionary<string, string>();
            foreach (XmlNode child in root.ChildNodes)
            {
                if (child.NodeType == XmlNodeType.Element)
                {
                    arguments[child.Name] = child.InnerText;
                }
            }

            // a copy, so that a callback may subscribe or unsubscribe
            foreach (EventSubscription subscription in m_subscriptions.ToArray())
            {
                if (subscription.Matches(root.Name, arguments) && subscription.Callback != null)
                {
                    subscription.Callback(root.Name, new Dictionary<string, string>(arguments));
                }
            }
        }
    }
}
