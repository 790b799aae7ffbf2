/*
 * Lets listeners subscribe to a TranslationManager's LanguageChanged event through the WPF
 * weak-event pattern, so the subscription does not keep a listener alive. AddListener and
 * RemoveListener go through one shared manager. WeakEventManager calls StartListening when a
 * source gets its first listener and StopListening when it loses its last one, and the hooked
 * handler passes each event on through DeliverEvent.
 */
using System;
using System.Windows;

namespace PMProjectServer.Localisation
{
    public class LanguageChangedEventManager : WeakEventManager
    {
        public static void AddListener(TranslationManager source, IWeakEventListener listener)
        {
            CurrentManager.ProtectedAddListener(source, listener);
        }
        public static void RemoveListener(TranslationManager source, IWeakEventListener listener)
        {
            CurrentManager.ProtectedRemoveListener(source, listener);
        }

        private void OnLanguageChanged(object sender, EventArgs e)
        {
            DeliverEvent(sender, e);
        }

        /// <summary>
        /// The cast relies on AddListener accepting only TranslationManager sources.
        /// </summary>
        protected override void StartListening(object source)
        {
            ((TranslationManager)source).LanguageChanged += new EventHandler(OnLanguageChanged);
        }

        protected override void StopListening(object source)
        {
            ((TranslationManager)source).LanguageChanged -= new EventHandler(OnLanguageChanged);
        }

        #region Private properties and methods

        /// <summary>
        /// Creates and registers the manager on first use, so every later call gets that same
        /// instance back from GetCurrentManager.
        /// </summary>
        private static LanguageChangedEventManager CurrentManager
        {
            get
            {
                Type managerType = typeof(LanguageChangedEventManager);
                LanguageChangedEventManager? manager = (LanguageChangedEventManager?)GetCurrentManager(managerType);

                if (manager == null)
                {
                    manager = new LanguageChangedEventManager();
                    SetCurrentManager(managerType, manager);
                }

                return manager;
            }
        }

        #endregion
    }
}
