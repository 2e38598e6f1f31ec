namespace __ASP {
    
    
    /// <summary>
    ///FastObjectFactory_app_web_masterpg_master_cdcab7d2 class.
    ///
    ///This class contains a method that creates an instance of the
    ///masterpg_master class.
    ///</summary>
    internal class FastObjectFactory_app_web_masterpg_master_cdcab7d2 {

        private FastObjectFactory_app_web_masterpg_master_cdcab7d2() {
        }

        /// <summary>
        ///Fast object creation method for masterpg_master.
        ///</summary>
        private static object Create_ASP_masterpg_master() {
            return new global::ASP.masterpg_master();
        }
    }
}
