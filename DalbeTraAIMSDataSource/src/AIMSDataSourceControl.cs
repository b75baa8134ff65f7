/*
 * Configuration panel for an AIMSDataSource. The constructor builds the designer layout and then
 * binds the server address and API version text boxes both ways to the source, updating on each
 * property change. It then passes the same source to the authentication sub-control.
 */
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTraAIMSDataSource
{
    public partial class AIMSDataSourceControl : UserControl
    {
        private AIMSDataSource _Source;

        public AIMSDataSourceControl(AIMSDataSource Source)
        {
            InitializeComponent();

            BindSource(Source);
        }
        private void BindSource(AIMSDataSource Source)
        {
            _Source = Source;

            // Clearing first means each text box keeps a single Text binding even if BindSource
            // runs more than once.
            ServerTB.DataBindings.Clear();
            ServerTB.Bind(nameof(ServerTB.Text), _Source, nameof(AIMSDataSource.ServerAddress), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

            ApiVersionTB.DataBindings.Clear();
            ApiVersionTB.Bind(nameof(ApiVersionTB.Text), _Source, nameof(AIMSDataSource.ApiVersion), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

            AuthCtrl.BindSource(_Source);
        }
    }
}
