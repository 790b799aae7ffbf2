/*
 * Registers MainViewModel and OptionsFormViewModel in the default SimpleIoc container and exposes
 * them as properties for bindings. Each getter resolves through ServiceLocator, and SimpleIoc
 * returns one cached instance per type when no key is given.
 */
using CommonServiceLocator;
using GalaSoft.MvvmLight.Ioc;

namespace PMProjectServer.ViewModels
{
    // This class provides the application's view models and an entry point for the bindings.
    public class ViewModelLocator
    {
        public ViewModelLocator()
        {
            ServiceLocator.SetLocatorProvider(() => SimpleIoc.Default);
            SimpleIoc.Default.Register<MainViewModel>();
            SimpleIoc.Default.Register<OptionsFormViewModel>();
        }

        public MainViewModel Main
        {
            get
            {
                return ServiceLocator.Current.GetInstance<MainViewModel>();
            }
        }

        public OptionsFormViewModel Options
        {
            get
            {
                return ServiceLocator.Current.GetInstance<OptionsFormViewModel>();
            }
        }

        public static void Cleanup()
        {
        }
    }
}
